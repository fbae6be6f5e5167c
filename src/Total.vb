' Sums a set of sales lines into totals, a tax amount and a prorated discount, including a check
' on whether the general (Ippan) or consumable (Syomou) category totals fall within a tax-free
' range. Total.Add wraps each record in an Item subclass chosen by its tax kind, and each subclass
' reports its amount as taxed or exempt depending on its category flags. Total.Calc makes two
' passes over the items: the first, with every flag cleared, builds per-rate category amounts and
' the discounted category totals; IsTaxFreeIppan and IsTaxFreeSyomou then judge those totals, and
' the second pass pushes the results into the items before tax is worked out per rate. The two
' passes share a DataTable keyed by tax rate, so Add must be called for every line before Calc.
Option Strict On
''' <summary>
''' Base for the three tax kinds. Every amount defaults to 0, so a subclass overrides only the
''' buckets its kind can fill, and Urkei always sums the excluded, included and exempt buckets.
''' </summary>
Public MustInherit Class Item
    Private _Data As clsURTZ.ClsURTZ.Data_M
    ''' <summary>
    ''' Protected so that subclasses can read the raw record fields behind each bucket.
    ''' </summary>
    Protected Property Data() As clsURTZ.ClsURTZ.Data_M
        Get
            Return _Data
        End Get
        Set(ByVal value As clsURTZ.ClsURTZ.Data_M)
            _Data = value
        End Set
    End Property
    ''' <summary>
    ''' Set by Total.Calc, which clears them in the first pass and copies Total's result in the
    ''' second. The Excluded, Included and Exempt amounts of an item change with these flags.
    ''' </summary>
    Public Property IsTaxFreeIppan As Boolean
    Public Property IsTaxFreeSyomou As Boolean
    Public Sub New(ByVal data As clsURTZ.ClsURTZ.Data_M)
        Me.Data = data
    End Sub
    ''' <summary>
    ''' Not split by tax kind or flag, so it counts every line.
    ''' </summary>
    Public Overridable ReadOnly Property Kosu As Decimal
        Get
            Return Data.decKOSU
        End Get
    End Property
    Public Overridable ReadOnly Property Urkei As Decimal
        Get
            Return Me.ExcludedUrkei + Me.IncludedUrkei + Me.ExemptUrkei
        End Get
    End Property
    Public Overridable ReadOnly Property ExcludedUrkei As Decimal
        Get
            Return 0
        End Get
    End Property
    Public Overridable ReadOnly Property ExcludedNebk As Decimal
        Get
            Return 0
        End Get
    End Property
    Public Overridable ReadOnly Property IncludedUrkei As Decimal
        Get
            Return 0
        End Get
    End Property
    Public Overridable ReadOnly Property IncludedNebk As Decimal
        Get
            Return 0
        End Get
    End Property
    Public Overridable ReadOnly Property ExemptUrkei As Decimal
        Get
            Return 0
        End Get
    End Property
    Public Overridable ReadOnly Property ExemptNebk As Decimal
        Get
            Return 0
        End Get
    End Property
    ''' <summary>
    ''' Category amounts use decURKEN and ignore the tax-free flags, so they are the same in both
    ''' passes of Calc.
    ''' </summary>
    Public Overridable ReadOnly Property IppanKosu() As Decimal
        Get
            Return 0
        End Get
    End Property
    Public Overridable ReadOnly Property IppanUrkei() As Decimal
        Get
            Return 0
        End Get
    End Property
    Public Overridable ReadOnly Property SyomouKosu() As Decimal
        Get
            Return 0
        End Get
    End Property
    Public Overridable ReadOnly Property SyomouUrkei() As Decimal
        Get
            Return 0
        End Get
    End Property
    ''' <summary>
    ''' Key into the per-rate table that Calc builds.
    ''' </summary>
    Public ReadOnly Property TaxRate() As Decimal
        Get
            Return Data.decTAXRATE
        End Get
    End Property
End Class
''' <summary>
''' Record with intTAXKUBN 0. When its category is tax-free, decURKEN and decNEBK move from the
''' Excluded buckets to the Exempt ones. Excluded plus exempt therefore always equals decURKEN.
''' Example: intMENKUBN 1 with IsTaxFreeIppan True gives ExcludedUrkei 0 and ExemptUrkei decURKEN.
''' Any intMENKUBN other than 1 or 2 always stays excluded.
''' </summary>
Public Class ExcludedItem
    Inherits Item
    Public Sub New(ByVal data As clsURTZ.ClsURTZ.Data_M)
        MyBase.New(data)
    End Sub
    Public Overrides ReadOnly Property ExcludedUrkei As Decimal
        Get
            ' The same test is repeated in all four bucket properties, so changing it in one place
            ' without the others would count an amount twice or drop it.
            If (Me.Data.intMENKUBN = 1 AndAlso Me.IsTaxFreeIppan) OrElse (Me.Data.intMENKUBN = 2 And Me.IsTaxFreeSyomou) Then
                Return 0
            Else
                Return Me.Data.decURKEN
            End If
        End Get
    End Property
    Public Overrides ReadOnly Property ExcludedNebk As Decimal
        Get
            If (Me.Data.intMENKUBN = 1 AndAlso Me.IsTaxFreeIppan) OrElse (Me.Data.intMENKUBN = 2 And Me.IsTaxFreeSyomou) Then
                Return 0
            Else
                Return Me.Data.decNEBK
            End If
        End Get
    End Property
    Public Overrides ReadOnly Property ExemptUrkei As Decimal
        Get
            If (Me.Data.intMENKUBN = 1 AndAlso Me.IsTaxFreeIppan) OrElse (Me.Data.intMENKUBN = 2 And Me.IsTaxFreeSyomou) Then
                Return Me.Data.decURKEN
            Else
                Return 0
            End If
        End Get
    End Property
    Public Overrides ReadOnly Property ExemptNebk As Decimal
        Get
            If (Me.Data.intMENKUBN = 1 AndAlso Me.IsTaxFreeIppan) OrElse (Me.Data.intMENKUBN = 2 And Me.IsTaxFreeSyomou) Then
                Return Me.Data.decNEBK
            Else
                Return 0
            End If
        End Get
    End Property
    ''' <summary>
    ''' Category 1 reports as Ippan and category 2 as Syomou; any other category reports zero for
    ''' both.
    ''' </summary>
    Public Overrides ReadOnly Property IppanKosu() As Decimal
        Get
            If Data.intMENKUBN = 1 Then
                Return Data.decKOSU
            Else
                Return 0
            End If
        End Get
    End Property
    Public Overrides ReadOnly Property IppanUrkei() As Decimal
        Get
            If Data.intMENKUBN = 1 Then
                Return Data.decURKEN
            Else
                Return 0
            End If
        End Get
    End Property
    Public Overrides ReadOnly Property SyomouKosu() As Decimal
        Get
            If Data.intMENKUBN = 2 Then
                Return Data.decKOSU
            Else
                Return 0
            End If
        End Get
    End Property
    Public Overrides ReadOnly Property SyomouUrkei() As Decimal
        Get
            If Data.intMENKUBN = 2 Then
                Return Data.decURKEN
            Else
                Return 0
            End If
        End Get
    End Property
End Class
''' <summary>
''' Used for any intTAXKUBN that is neither 0 nor 2. While taxable, it reports decURKES and
''' decNEBKS. When tax-free, it reports decURKEN and decNEBK as exempt, so Urkei can differ between
''' the two passes of Calc.
''' </summary>
Public Class IncludedItem
    Inherits Item
    Public Sub New(ByVal data As clsURTZ.ClsURTZ.Data_M)
        MyBase.New(data)
    End Sub
    Public Overrides ReadOnly Property IncludedUrkei As Decimal
        Get
            If (Me.Data.intMENKUBN = 1 AndAlso Me.IsTaxFreeIppan) OrElse (Me.Data.intMENKUBN = 2 And Me.IsTaxFreeSyomou) Then
                Return 0
            Else
                Return Me.Data.decURKES
            End If
        End Get
    End Property
    Public Overrides ReadOnly Property IncludedNebk As Decimal
        Get
            If (Me.Data.intMENKUBN = 1 AndAlso Me.IsTaxFreeIppan) OrElse (Me.Data.intMENKUBN = 2 And Me.IsTaxFreeSyomou) Then
                Return 0
            Else
                Return Me.Data.decNEBKS
            End If
        End Get
    End Property
    Public Overrides ReadOnly Property ExemptUrkei As Decimal
        Get
            If (Me.Data.intMENKUBN = 1 AndAlso Me.IsTaxFreeIppan) OrElse (Me.Data.intMENKUBN = 2 And Me.IsTaxFreeSyomou) Then
                Return Me.Data.decURKEN
            Else
                Return 0
            End If
        End Get
    End Property
    Public Overrides ReadOnly Property ExemptNebk As Decimal
        Get
            If (Me.Data.intMENKUBN = 1 AndAlso Me.IsTaxFreeIppan) OrElse (Me.Data.intMENKUBN = 2 And Me.IsTaxFreeSyomou) Then
                Return Me.Data.decNEBK
            Else
                Return 0
            End If
        End Get
    End Property
    Public Overrides ReadOnly Property IppanKosu() As Decimal
        Get
            If Data.intMENKUBN = 1 Then
                Return Data.decKOSU
            Else
                Return 0
            End If
        End Get
    End Property
    Public Overrides ReadOnly Property IppanUrkei() As Decimal
        Get
            If Data.intMENKUBN = 1 Then
                Return Data.decURKEN
            Else
                Return 0
            End If
        End Get
    End Property
    Public Overrides ReadOnly Property SyomouKosu() As Decimal
        Get
            If Data.intMENKUBN = 2 Then
                Return Data.decKOSU
            Else
                Return 0
            End If
        End Get
    End Property
    Public Overrides ReadOnly Property SyomouUrkei() As Decimal
        Get
            If Data.intMENKUBN = 2 Then
                Return Data.decURKEN
            Else
                Return 0
            End If
        End Get
    End Property
End Class
''' <summary>
''' Record with intTAXKUBN 2. It is always exempt and keeps the base class's zero category amounts,
''' so exempt lines never enter IppanUrkei or SyomouUrkei.
''' </summary>
Public Class ExemptItem
    Inherits Item
    Public Sub New(ByVal data As clsURTZ.ClsURTZ.Data_M)
        MyBase.New(data)
    End Sub
    Public Overrides ReadOnly Property ExemptUrkei As Decimal
        Get
            Return Me.Data.decURKEN
        End Get
    End Property
    Public Overrides ReadOnly Property ExemptNebk As Decimal
        Get
            Return Data.decNEBK
        End Get
    End Property
End Class
Public Class Total
    ''' <summary>
    ''' Filled by Add in insertion order; Calc reads it twice.
    ''' </summary>
    Private Property items() As List(Of Item)
    Private Property dDateValue As Integer
    ''' <summary>
    ''' Last discount passed to Calc(psnebk), which the parameterless Calc reuses.
    ''' </summary>
    Private Property sNebkNoTaxfree As Decimal
    Public Property Kosu() As Decimal
    Public Property Urkei() As Decimal
    Public Property Tax() As Decimal
    Public Property Total() As Decimal
    Public Property Nebk() As Decimal
    ''' <summary>
    ''' The discount after it is scaled to the second-pass total; Total subtracts it.
    ''' </summary>
    Public Property SNebk() As Decimal
    ''' <summary>
    ''' Set by the caller before Calc; when False, that category adds nothing to its totals or rate
    ''' amounts.
    ''' </summary>
    Public Property IppanOn() As Boolean
    Public Property SyomouOn() As Boolean
    Public Property IppanUrkei() As Decimal
    Public Property SyomouUrkei() As Decimal
    Public Property IppanTax() As Decimal
    Public Property SyomouTax() As Decimal
    Public Property IppanKosu() As Decimal
    Public Property SyomouKosu() As Decimal

    ''' <summary>
    ''' Bucket accumulators that are reset and rebuilt on every Calc.
    ''' </summary>
    Private Property excludedUrkei() As Decimal
    Private Property excludedNebk() As Decimal
    Private Property includedUrkei() As Decimal
    Private Property includedNebk() As Decimal
    Private Property exemptUrkei() As Decimal
    Private Property exemptNebk() As Decimal
    Public Sub New(ByVal ddate As Integer)
        Me.dDateValue = ddate
        Me.items = New List(Of Item)()
    End Sub
    ''' <summary>
    ''' Tax kind 0 gives an ExcludedItem and 2 gives an ExemptItem; every other value, including
    ''' unexpected ones, gives an IncludedItem.
    ''' </summary>
    Public Sub Add(ByVal data As clsURTZ.ClsURTZ.Data_M)
        Dim newItem As Item
        Select Case data.intTAXKUBN
            Case 0
                newItem = New ExcludedItem(data)
            Case 2
                newItem = New ExemptItem(data)
            Case Else
                newItem = New IncludedItem(data)
        End Select
        Me.items.Add(newItem)
    End Sub
    ''' <summary>
    ''' Before any Calc(psnebk) has run, the discount is the Decimal default 0.
    ''' </summary>
    Public Sub Calc()
        Calc(sNebkNoTaxfree)
    End Sub
    ''' <summary>
    ''' Every public total is zeroed first, so calling Calc again after Add recomputes from scratch
    ''' rather than accumulating.
    ''' </summary>
    Public Sub Calc(psnebk As Decimal)
        sNebkNoTaxfree = psnebk
        Kosu = 0
        Urkei = 0
        Tax = 0
        [Total] = 0
        Nebk = 0
        excludedUrkei = 0
        excludedNebk = 0
        includedUrkei = 0
        includedNebk = 0
        exemptUrkei = 0
        exemptNebk = 0
        IppanUrkei = 0
        SyomouUrkei = 0
        IppanTax = 0
        SyomouTax = 0
        IppanKosu = 0
        SyomouKosu = 0
        Dim totalUrkei As Decimal = 0
        Dim nebkRate As Decimal = 0
        Dim amountDataTable As DataTable = CreateTaxAmountDataTable()

        For Each itm As Item In Me.items
            ' Cleared so that the first pass sees every line as taxable, and its totals do not
            ' depend on the previous Calc's tax-free result.
            itm.IsTaxFreeIppan = False
            itm.IsTaxFreeSyomou = False
            ' Rows.Find works because TaxRate is the primary key; a new row starts with zero
            ' amounts from the column defaults.
            Dim row As DataRow = amountDataTable.Rows.Find(itm.TaxRate)
            If row Is Nothing Then
                row = amountDataTable.NewRow()
                row.Item("TaxRate") = itm.TaxRate
                amountDataTable.Rows.Add(row)
            End If
            If Me.IppanOn Then
                Me.IppanUrkei += itm.IppanUrkei
                Me.IppanKosu += itm.IppanKosu
                row.Item("IppanAmount") = CDec(row.Item("IppanAmount")) + itm.IppanUrkei
            End If
            If Me.SyomouOn Then
                Me.SyomouUrkei += itm.SyomouUrkei
                Me.SyomouKosu += itm.SyomouKosu
                row.Item("SyomouAmount") = CDec(row.Item("SyomouAmount")) + itm.SyomouUrkei
            End If

            ' With the flags cleared, this adds decURKEN for excluded and exempt lines and
            ' decURKES for included ones.
            Me.Urkei += itm.ExcludedUrkei + itm.IncludedUrkei + itm.ExemptUrkei
        Next
        ' Kept as the base on which the discount was given, because the second pass can change
        ' Urkei.
        Dim urkei0 As Decimal = Me.Urkei
        ' With no sales urkei0 is 0, so SNebk is 0 and the rate amounts keep their undiscounted
        ' values.
        If Not Urkei = 0 Then
            ' Reset because the totals are rebuilt from the discounted rate amounts below; without
            ' the reset, the undiscounted sums would be counted twice.
            Me.IppanUrkei = 0
            Me.SyomouUrkei = 0
            For Each row As DataRow In amountDataTable.Rows
                ' Each rate amount loses its share of the discount. Example: psnebk 100, Urkei
                ' 1000, an Ippan amount of 400 loses 40 and becomes 360.
                row.Item("IppanAmount") = CDec(row.Item("IppanAmount")) - Math.Round(psnebk * CDec(row.Item("IppanAmount")) / Urkei, MidpointRounding.AwayFromZero)
                row.Item("SyomouAmount") = CDec(row.Item("SyomouAmount")) - Math.Round(psnebk * CDec(row.Item("SyomouAmount")) / Urkei, MidpointRounding.AwayFromZero)
                Me.IppanUrkei += CDec(row.Item("IppanAmount"))
                Me.SyomouUrkei += CDec(row.Item("SyomouAmount"))
            Next

        End If

        ' IsTaxFreeIppan and IsTaxFreeSyomou read the discounted IppanUrkei and SyomouUrkei from
        ' the loop above, so that loop must run before this one.
        For Each itm As Item In Me.items
            itm.IsTaxFreeIppan = Me.IsTaxFreeIppan
            itm.IsTaxFreeSyomou = Me.IsTaxFreeSyomou
            Me.Kosu += itm.Kosu
            Me.excludedUrkei += itm.ExcludedUrkei
            Me.includedUrkei += itm.IncludedUrkei
            Me.exemptUrkei += itm.ExemptUrkei
            Me.excludedNebk += itm.ExcludedNebk
            Me.includedNebk += itm.IncludedNebk
            Me.exemptNebk += itm.ExemptNebk
            Dim row As DataRow = amountDataTable.Rows.Find(itm.TaxRate)
            If row Is Nothing Then
                row = amountDataTable.NewRow()
                row.Item("TaxRate") = itm.TaxRate
                amountDataTable.Rows.Add(row)
            End If
            ' Only the tax-exclusive amounts of taxable lines reach the taxed base. Included lines
            ' and tax-free lines add 0 here.
            row.Item("STaxedAmount") = CDec(row.Item("STaxedAmount")) + itm.ExcludedUrkei
        Next
        ' Recomputed because an included line that became tax-free now reports decURKEN instead of
        ' decURKES.
        Me.Urkei = Me.excludedUrkei + Me.includedUrkei + Me.exemptUrkei
        ' The discount keeps its share of the first-pass total (urkei0) on the new total,
        ' multiplied before dividing so that an unchanged total gives psnebk exactly. Example:
        ' psnebk 100 on 1000; a new Urkei of 950 gives SNebk 95 before rounding.
        Me.SNebk = If(urkei0 = 0D, 0D, fncRound(Me.Urkei * psnebk / urkei0, 0, gint値引端数処理))
        Me.Tax = Decimal.Zero
        ' Skips the prorating division when the total is zero, which leaves Tax at 0.
        If Not Me.Urkei = Decimal.Zero Then
            For Each row As DataRow In amountDataTable.Rows
                Dim rate As Decimal = CDec(row.Item("TaxRate"))
                Dim amount As Decimal = CDec(row.Item("STaxedAmount"))
                ' The taxed base loses its share of SNebk. Example: SNebk 95, base 600, Urkei 950
                ' takes off 60 and leaves 540.
                amount -= Math.Round(Me.SNebk * amount / Me.Urkei, MidpointRounding.AwayFromZero)
                Dim mclsTAX As New cls共通.mclsTAX()
                ' Tax for the rate is the GetPriceWithTax result less the amount, added across all
                ' rates.
                Me.Tax += mclsTAX.GetPriceWithTax(amount, rate, cls共通.enmTaxCalcType.税込, gint端数処理) - amount

            Next
        End If
        Me.Nebk = Me.excludedNebk + Me.includedNebk + Me.exemptNebk
        ' Uses the scaled SNebk; the per-line Nebk total is reported on its own and is not
        ' subtracted.
        Me.Total = Me.Urkei + Me.Tax - Me.SNebk
        IppanTax = 0
        SyomouTax = 0
        ' For a tax-free category, this stores the negated tax on its discounted rate amounts;
        ' otherwise that category's tax stays 0.
        For Each row As DataRow In amountDataTable.Rows
            Dim rate As Decimal = CDec(row.Item("TaxRate"))
            Dim ippan As Decimal = CDec(row.Item("IppanAmount"))
            Dim syomou As Decimal = CDec(row.Item("SyomouAmount"))
            Dim mclsTAX As New cls共通.mclsTAX()
            If IsTaxFreeIppan Then
                IppanTax += (mclsTAX.GetPriceWithTax(ippan, rate, cls共通.enmTaxCalcType.税込, gint端数処理) - ippan) * -1
            End If
            If IsTaxFreeSyomou Then
                SyomouTax += (mclsTAX.GetPriceWithTax(syomou, rate, cls共通.enmTaxCalcType.税込, gint端数処理) - syomou) * -1
            End If
        Next
    End Sub
    ''' <summary>
    ''' An inclusive range test on the absolute value, so a negative total such as a return is
    ''' judged by its size. It reads IppanUrkei, which Calc rebuilds, so it only reflects the lines
    ''' after Calc has run.
    ''' </summary>
    Public ReadOnly Property IsTaxFreeIppan() As Boolean
        Get
            Return TaxfreeIppanFrom <= Math.Abs(IppanUrkei) And TaxfreeIppanTo >= Math.Abs(IppanUrkei)
        End Get
    End Property
    Public ReadOnly Property IsTaxFreeSyomou() As Boolean
        Get
            Return TaxfreeSyoumouFrom <= Math.Abs(SyomouUrkei) And TaxfreeSyoumouTo >= Math.Abs(SyomouUrkei)
        End Get
    End Property

    ''' <summary>
    ''' TaxRate is the primary key used by Rows.Find. The zero defaults let CDec read a new row
    ''' without hitting DBNull.
    ''' </summary>
    Private Function CreateTaxAmountDataTable() As DataTable
        Dim dt As New DataTable()
        Dim TaxRate As DataColumn = dt.Columns.Add("TaxRate", GetType(Decimal))
        dt.PrimaryKey = New DataColumn() {TaxRate}
        dt.Columns.Add("STaxedAmount", GetType(Decimal)).DefaultValue = 0
        dt.Columns.Add("UTaxedAmount", GetType(Decimal)).DefaultValue = 0
        dt.Columns.Add("HTaxedAmount", GetType(Decimal)).DefaultValue = 0
        dt.Columns.Add("STax", GetType(Decimal)).DefaultValue = 0
        dt.Columns.Add("UTax", GetType(Decimal)).DefaultValue = 0
        dt.Columns.Add("IppanAmount", GetType(Decimal)).DefaultValue = 0
        dt.Columns.Add("SyomouAmount", GetType(Decimal)).DefaultValue = 0
        Return dt
    End Function
End Class
''' <summary>
''' Holds a product record, three tax-info records and a flag; being a Structure, assigning it
''' copies its fields.
''' </summary>
Public Structure MeisaiMemo
    Public syohn As clsSYOHN.mclsSYOHN.Data
    Public TaxInfo1 As clsTAXMF.TaxInfo
    Public TaxInfo2 As clsTAXMF.TaxInfo
    Public TaxInfoD As clsTAXMF.TaxInfo
    Public TaxSwitchFlag As Boolean
End Structure
