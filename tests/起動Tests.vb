''' <summary>起動 (INI、コード表、伝票の読み込み) と、メイン画面からの伝票の登録。</summary>
Public Class 起動Tests

    <Fact>
    Public Sub INIとコード表と伝票を読む()
        ' The temporary file is deleted right after reading, so every later assertion checks
        ' values held in memory.
        Dim strSlip = Path.GetTempFileName()
        File.WriteAllLines(strSlip, {"H,20261201,300,2,9000,3", "M,2,2000,2160,10,20,8,1,2", "T,1,5000,0,0", "T,2,4000,3,6"})
        Try
            Assert.True(fnc初期処理({strSlip, "変更"}))
        Finally
            File.Delete(strSlip)
        End Try
        Assert.Equal(処理Mode.変更, genmMode)
        ' The values are converted to strings so that settings of different types can be compared
        ' in one array.
        Assert.Equal({"サンプル商店", "1", "1", "1001", "True", "0", "0", "1"},
                     {gstrName, gintIni店舗, gintIni端末, glngIni担当者, gblnIni実行chk, gint端数処理, gint値引端数処理, gintTrackingPro}.Select(Function(obj) obj.ToString()).ToArray())
        Assert.Equal({5000D, 999999999D, 5000D, 500000D}, {TaxfreeIppanFrom, TaxfreeIppanTo, TaxfreeSyoumouFrom, TaxfreeSyoumouTo})
        Assert.Equal({"1:現金", "2:クレジット", "3:売掛", "4:商品券", "5:ギフト券", "6:ポイント"},
                     gdtbTENDER.Rows.Cast(Of DataRow)().Select(Function(row) row("CD") & ":" & row("NM")).ToArray())
        Assert.Equal({4, 6, 3}, {gdtbCREDIT.Rows.Count, gdtbKAISUU.Rows.Count, gdtbTrackingPro.Rows.Count})
        Assert.Equal("１２回", fncGetNM_MyTable(gdtbKAISUU, 12))
        ' 伝票: 日付、明細、保存した値引・トラッキングプロモーション・会計行 (添字 2 から)
        Assert.Equal(20261201, gobjURTZ.mint伝票日付)
        ' The single M line's fields map in order onto the detail fields. Single() also checks
        ' that only one detail was read.
        Assert.Equal({2D, 2000D, 2160D, 10D, 20D, 8D, 1D, 2D}, gobjURTZ.mudtM.Select(Function(udt) {udt.decKOSU, udt.decURKEN, udt.decURKES, udt.decNEBK, udt.decNEBKS, udt.decTAXRATE, udt.intTAXKUBN, udt.intMENKUBN}).Single())
        ' The header fields after the date give the subtotal discount, its 区分 and the tracking
        ' promotion code.
        Assert.Equal({300D, 2, 3}, {gobjURTZ.mdec小計値引, gint小計値引区分, gintTrackingProCD})
        ' Payment lines are stored from index 2, so two T lines occupy indexes 2 and 3, and the
        ' last index is 3.
        Assert.Equal(3, gobjURTZ.mintT_Raed_Max)
        ' Index 3 holds the second T line.
        Assert.Equal({2D, 4000D, 3D, 6D}, {gobjURTZ.mudtT(3).intDKUBN, gobjURTZ.mudtT(3).DecDATA1, gobjURTZ.mudtT(3).DecDATA3, gobjURTZ.mudtT(3).DecDATA4})
    End Sub

    ''' <summary>伝票ファイルが無い時、処理区分が違う時はメッセージを出して起動しない。</summary>
    <Theory>
    <InlineData("無い伝票.txt", "新規", "伝票ファイルがありません。")>
    <InlineData("example_slip.txt", "訂正", "処理区分は 新規・変更・削除 のどれかです。")>
    Public Sub 誤った引数では起動しない(ByVal strFile As String, ByVal strMode As String, ByVal strMsg As String)
        ' The flag starts True, so Assert.False proves fnc初期処理 actually returned False.
        Dim blnResult As Boolean = True
        ' The message box blocks its own thread, so start-up runs on a separate thread while this
        ' thread polls for the box.
        Dim thd As New Thread(Sub() blnResult = fnc初期処理({Path.Combine(AppDomain.CurrentDomain.BaseDirectory, strFile), strMode}))
        thd.Start()
        Dim mb As Form = Nothing
        Do While mb Is Nothing AndAlso thd.IsAlive
            ' The handle must exist before mb.Invoke can be used.
            mb = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(frm) frm.GetType().Name = "MessageBoxForm" AndAlso frm.IsHandleCreated)
            Thread.Sleep(20)
        Loop
        Assert.Equal(strMsg, mb.Invoke(New Func(Of Object)(Function()
                                                              ' Setting DialogResult closes the box and lets
                                                              ' fnc初期処理 return.
                                                              mb.DialogResult = DialogResult.OK
                                                              Return mb.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(mb)
                                                          End Function)))
        Assert.True(thd.Join(10000))
        Assert.False(blnResult)
    End Sub

    ''' <summary>新規で 2 つの会計を登録し、変更で読み込んで組み替え、削除で伝票を消す。</summary>
    <Fact>
    Public Sub 新規_変更_削除で登録する()
        Dim strSlip As String
        Using ui As New 画面操作("新規")
            Dim frm = ui.fnc会計画面()
            For Each strAmount In {"10000", "360"}
                ui.sub操作(Sub() frm.txt金額.Text = strAmount)
                ' 10,000 cash with F5 and 360 on credit sale with F7 cover the 10,360 total.
                ' Confirmation is off by default, so F12 registers at once.
                ui.subF(If(strAmount = "360", 7, 5))
            Next
            ui.subF(12)
            ui.sub終了待ち()
            strSlip = File.ReadAllText(ui.strSlip)
        End Using
        ' The header carries no discount, 区分 0, total 10,360 and tracking code 0. The split
        ' handles both CRLF and LF line ends.
        Assert.Equal({"H,20261216,0,0,10360,0", "T,1,10000,0,0", "T,3,360,0,0"}, strSlip.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries).Where(Function(str) Not str.StartsWith("M")).ToArray())

        Using ui As New 画面操作("変更", strSlip)
            Dim frm = ui.fnc会計画面()
            Assert.Equal("0", ui.fnc取得(Function() frm.lbl残金額.Text))
            ' The loaded rows are cleared, so the full 10,360 can be paid again in one row.
            ui.sub操作(Sub() frm.cntFP.cntFkey_Down_Chk(3))
            ui.sub操作(Sub() frm.txt金額.Text = "10360")
            ' F8 pays with tender code 4, which is still present because this run removes nothing
            ' from the table.
            ui.subF(8)
            ui.subF(12)
            ui.sub終了待ち()
            strSlip = File.ReadAllText(ui.strSlip)
        End Using
        Assert.Equal({"T,4,10360,0,0"}, strSlip.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries).Where(Function(str) str.StartsWith("T")).ToArray())

        Using ui As New 画面操作("削除", strSlip)
            ui.fnc会計画面()
            ui.subF(12)
            ui.sub終了待ち()
            ' In 削除 mode, F12 deletes the slip file itself.
            Assert.False(File.Exists(ui.strSlip))
        End Using
    End Sub

End Class
