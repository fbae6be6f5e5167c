''' <summary>
''' Pins down the sums and taxes Total gives: each test builds slip lines with fnc明細, adds them,
''' calls Calc with a subtotal discount and compares the properties. The constructor resets the
''' shared rounding and tax-free range globals. Because xUnit makes a new instance for each test, a
''' test that changes a rounding mode does not leak into the next.
''' </summary>
Public Class TotalTests

    ''' <summary>
    ''' Every line has quantity 1, so Kosu counts lines; the discounts and tax-free class default to
    ''' 0.
    ''' </summary>
    Private Shared Function fnc明細(ByVal intTAXKUBN As Integer, ByVal decTAXRATE As Decimal, ByVal decURKEN As Decimal, ByVal decURKES As Decimal,
                                  Optional ByVal intMENKUBN As Integer = 0, Optional ByVal decNEBK As Decimal = 0, Optional ByVal decNEBKS As Decimal = 0) As clsURTZ.ClsURTZ.Data_M
        Dim udtM As clsURTZ.ClsURTZ.Data_M
        udtM.decKOSU = 1
        udtM.intTAXKUBN = intTAXKUBN
        udtM.decTAXRATE = decTAXRATE
        udtM.decURKEN = decURKEN
        udtM.decURKES = decURKES
        udtM.intMENKUBN = intMENKUBN
        udtM.decNEBK = decNEBK
        udtM.decNEBKS = decNEBKS
        Return udtM
    End Function

    Public Sub New()
        gint端数処理 = 0
        gint値引端数処理 = 0
        TaxfreeIppanFrom = 5000
        TaxfreeIppanTo = 999999999
        TaxfreeSyoumouFrom = 5000
        TaxfreeSyoumouTo = 500000
    End Sub

    ''' <summary>外税・内税・非課税、税率 8 と 10、小計値引 460 (売価合計 4,600 の 1 割)。</summary>
    <Fact>
    Public Sub 税率ごとの消費税と小計値引()
        Dim objTotal As New Total(20261216)
        objTotal.Add(fnc明細(0, 10, 1000, 1100, decNEBK:=50))
        objTotal.Add(fnc明細(0, 8, 2000, 2160))
        objTotal.Add(fnc明細(1, 10, 1000, 1100, decNEBKS:=20))
        objTotal.Add(fnc明細(2, 0, 500, 500, decNEBK:=10))
        objTotal.Calc(460)

        Assert.Equal(4D, objTotal.Kosu)
        Assert.Equal(4600D, objTotal.Urkei)
        Assert.Equal(460D, objTotal.SNebk)
        ' 10%: (1000 - 100) x 10% = 90、8%: (2000 - 200) x 8% = 144
        Assert.Equal(234D, objTotal.Tax)
        ' Urkei is 1000 + 2000 + 1000 + 500 = 4,600, the prices without tax, and Total is Urkei +
        ' Tax − SNebk: 4,600 + 234 − 460 = 4,374. The line discounts in Nebk (50 + 20 + 10 = 80)
        ' are not subtracted.
        Assert.Equal(4374D, objTotal.Total)
        Assert.Equal(80D, objTotal.Nebk)
    End Sub

    ''' <summary>値引額はそのまま小計値引になる (比率を掛け戻しても端数が出ない)。</summary>
    <Theory>
    <InlineData(0, 4600)>
    <InlineData(2, 10260)>
    Public Sub 小計値引は入力した額のまま(ByVal intRound As Integer, ByVal decURKEN As Decimal)
        gint値引端数処理 = intRound
        Dim objTotal As New Total(20261216)
        objTotal.Add(fnc明細(0, 10, decURKEN, decURKEN))
        objTotal.Calc(100)
        ' With mode 2 and 10,260, the discount is not an even share of the total (100 / 10,260),
        ' yet SNebk must still be 100.
        Assert.Equal(100D, objTotal.SNebk)
    End Sub

    ''' <summary>
    ''' 両方の区分が範囲内: 内税の一般物品は税抜の額で免税になり、還付税はマイナス。
    ''' </summary>
    <Fact>
    Public Sub 免税_両区分が範囲内()
        Dim objTotal As New Total(20261216)
        objTotal.Add(fnc明細(1, 10, 6000, 6600, intMENKUBN:=1))
        objTotal.Add(fnc明細(0, 8, 5000, 5400, intMENKUBN:=2))
        objTotal.Add(fnc明細(0, 10, 1000, 1100))
        objTotal.IppanOn = True
        objTotal.SyomouOn = True
        objTotal.Calc(0)

        ' Both class totals are in range: 6,000 is above 5,000 for general goods, and 5,000 for
        ' consumables equals TaxfreeSyoumouFrom, so the lower bound counts as inside.
        Assert.True(objTotal.IsTaxFreeIppan)
        Assert.True(objTotal.IsTaxFreeSyomou)
        Assert.Equal(6000D, objTotal.IppanUrkei)
        Assert.Equal(5000D, objTotal.SyomouUrkei)
        Assert.Equal(12000D, objTotal.Urkei)
        ' Only the line with no tax-free class is taxed: 1,000 × 10% = 100. The refunds are 6,000
        ' × 10% and 5,000 × 8%, negated.
        Assert.Equal(100D, objTotal.Tax)
        Assert.Equal(12100D, objTotal.Total)
        Assert.Equal(-600D, objTotal.IppanTax)
        Assert.Equal(-400D, objTotal.SyomouTax)
    End Sub

    ''' <summary>
    ''' 一般物品は値引後に 5,000 を下回り、消耗品は上限 500,000 を超える: どちらも課税のまま。
    ''' </summary>
    <Fact>
    Public Sub 免税_範囲外は課税のまま()
        Dim objTotal As New Total(20261216)
        objTotal.Add(fnc明細(0, 10, 5500, 6050, intMENKUBN:=1))
        objTotal.Add(fnc明細(0, 8, 600000, 648000, intMENKUBN:=2))
        objTotal.IppanOn = True
        objTotal.SyomouOn = True
        objTotal.Calc(60550)

        ' The 10% subtotal discount (60,550 of 605,500) lowers each class: 5,500 becomes 4,950,
        ' below 5,000, and 600,000 becomes 540,000, above 500,000.
        Assert.Equal(4950D, objTotal.IppanUrkei)
        Assert.Equal(540000D, objTotal.SyomouUrkei)
        Assert.False(objTotal.IsTaxFreeIppan)
        Assert.False(objTotal.IsTaxFreeSyomou)
        Assert.Equal(0D, objTotal.IppanTax)
        Assert.Equal(0D, objTotal.SyomouTax)
        ' With no tax-free, tax is on the discounted amounts: 4,950 × 10% = 495 and 540,000 × 8% =
        ' 43,200.
        Assert.Equal(495D + 43200D, objTotal.Tax)
        Assert.Equal(605500D + 43695D - 60550D, objTotal.Total)
    End Sub

    <Fact>
    Public Sub Calcは前回の小計値引を使う()
        Dim objTotal As New Total(20261216)
        objTotal.Add(fnc明細(0, 10, 1000, 1100))
        objTotal.Calc()
        Assert.Equal(1100D, objTotal.Total)
        objTotal.Calc(100)
        objTotal.Calc()
        ' The earlier 100 is kept: tax is 90 on 900, so Total = 1,000 + 90 − 100 = 990.
        Assert.Equal(100D, objTotal.SNebk)
        Assert.Equal(990D, objTotal.Total)
    End Sub

    ''' <summary>消費税の端数: 8% の 81.2 と 10% の 100.6。</summary>
    <Theory>
    <InlineData(0, 181)>
    <InlineData(1, 182)>
    <InlineData(2, 183)>
    Public Sub 消費税の端数処理(ByVal intRound As Integer, ByVal decTax As Decimal)
        ' Each rate is rounded before summing: mode 0 gives 81 + 100 = 181, mode 1 gives 81 + 101
        ' = 182, and mode 2 gives 82 + 101 = 183.
        gint端数処理 = intRound
        Dim objTotal As New Total(20261216)
        objTotal.Add(fnc明細(0, 8, 1015, 1096))
        objTotal.Add(fnc明細(0, 10, 1006, 1106))
        objTotal.Calc(0)
        Assert.Equal(decTax, objTotal.Tax)
    End Sub

End Class
