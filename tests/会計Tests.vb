''' <summary>会計画面の操作。例の伝票: 売価合計 10,260、消費税 100、伝票合計 10,360。</summary>
Public Class 会計Tests

    ''' <summary>
    ''' Reads the formatted value of column strCol from every row of dgv会計 on the UI thread, in row
    ''' order, so amounts come back with separators such as "5,000". An empty grid gives an empty
    ''' array.
    ''' </summary>
    Private Shared Function fnc列(ByVal ui As 画面操作, ByVal frm As frmH0501MZ_会計, ByVal strCol As String) As String()
        Return ui.fnc取得(Function() frm.dgv会計.Rows.Cast(Of DataGridViewRow)().Select(Function(row) CStr(row.Cells(strCol).FormattedValue)).ToArray())
    End Function

    <Fact>
    Public Sub 画面を開く()
        ' Row index 3 of the tender table is code 4, 商品券, in the order the startup test reads it.
        ' Removing that row after the INI is loaded leaves F8 without a name, which the F-key
        ' flags below check.
        Using ui As New 画面操作("新規", subSet:=Sub() gdtbTENDER.Rows.RemoveAt(3))
            Dim frm = ui.fnc会計画面()
            ' The header shows the shop name, store, terminal and staff that the startup test
            ' reads from the INI.
            Assert.Equal({"サンプル商店", "1", "1", "1001"}, ui.fnc取得(Function() {frm.CntHP.mcntHP_NAME(1), frm.CntHP.mcntHP_NAME(4), frm.CntHP.mcntHP_NAME(6), frm.CntHP.mcntHP_NAME(8)}))
            ' F8 (会計種別 4) は名称が無いので使えない
            Assert.Equal({True, False, True, False, True, True, True, False, True, True, True, True},
                         ui.fnc取得(Function() Enumerable.Range(1, 12).Select(Function(i) frm.cntFP.mcntFPintF_FUNC(i)).ToArray()))
            Assert.Equal("ポイント", ui.fnc取得(Function() frm.cntFP.mcntFPstrB_NAME(10)))
            ' With no payment rows yet, the remainder equals the slip total: 10,260 + tax 100 =
            ' 10,360.
            Assert.Equal({"10,260", "0", "0", "100", "10,360", "10,360"},
                         ui.fnc取得(Function() {frm.lbl売価合計.Text, frm.txt小計値引.Text, frm.txt小計割引.Text, frm.lblTtax.Text, frm.lbl伝票合計.Text, frm.lbl残金額.Text}))
            ' The new-mode colour checked here is matched by gcolB変更 in the 変更 test.
            Assert.Equal(gcolB新規, ui.fnc取得(Function() frm.BackColor))
        End Using
    End Sub

    <Fact>
    Public Sub 割引率で値引する()
        Using ui As New 画面操作("新規")
            Dim frm = ui.fnc会計画面()
            ui.sub入力(frm.txt小計割引, "3")
            ' 10,260 x 3% = 307.8 を切り捨て (値引端数処理=0)
            Assert.Equal({"307", "97", "10,050", "10,050"}, ui.fnc取得(Function() {frm.txt小計値引.Text, frm.lblTtax.Text, frm.lbl伝票合計.Text, frm.lbl残金額.Text}))
            ' 区分 2 records that the discount came from the rate field. The amount test below
            ' records 1.
            Assert.Equal(2, gint小計値引区分)
        End Using
    End Sub

    <Fact>
    Public Sub 値引額で値引する()
        Using ui As New 画面操作("新規")
            Dim frm = ui.fnc会計画面()
            ui.sub入力(frm.txt小計値引, "500")
            ' 500 / 10,260 = 4.87% は切り上げて 5
            Assert.Equal({"5", "500", "95", "9,855"}, ui.fnc取得(Function() {frm.txt小計割引.Text, frm.txt小計値引.Text, frm.lblTtax.Text, frm.lbl伝票合計.Text}))
            Assert.Equal(1, gint小計値引区分)
        End Using
    End Sub

    <Fact>
    Public Sub Fキーで会計を追加する()
        Using ui As New 画面操作("新規")
            Dim frm = ui.fnc会計画面()
            ' F5 cash 5,000, F10 point 360 and F7 credit sale 5,000 add up to exactly 10,360, so
            ' the remainder drops to 0.
            For Each intKey In {5, 10, 7}
                ui.sub操作(Sub() frm.txt金額.Text = If(intKey = 10, "360", "5000"))
                ui.subF(intKey)
            Next
            Assert.Equal({"1", "6", "3"}, fnc列(ui, frm, "DKUBN"))
            Assert.Equal({"現金", "ポイント", "売掛"}, fnc列(ui, frm, "TENDER"))
            Assert.Equal("0", ui.fnc取得(Function() frm.lbl残金額.Text))
        End Using
    End Sub

    <Fact>
    Public Sub コードで会計を追加する()
        Using ui As New 画面操作("新規")
            Dim frm = ui.fnc会計画面()
            ' Enter in the amount field moves focus to the tender-code box. Entering a code there
            ' adds the row without an F key.
            ui.sub入力(frm.txt金額, "3000")
            Assert.Equal("txtTender", ui.fnc取得(Function() frm.ActiveControl.Name))
            ui.sub入力(frm.txtTender, "4")
            ui.sub入力(frm.txt金額, "1000")
            ' Code 9 is not in the tender table, so the name shows 未登録 and no row is added. Only
            ' the 3,000 商品券 row counts: 10,360 − 3,000 = 7,360.
            ui.sub入力(frm.txtTender, "9")
            Assert.Equal({"商品券"}, fnc列(ui, frm, "TENDER"))
            Assert.Equal({"7,360", "未登録"}, ui.fnc取得(Function() {frm.lbl残金額.Text, frm.lblTenderNM.Text}))
        End Using
    End Sub

    <Fact>
    Public Sub クレジットを追加する()
        Using ui As New 画面操作("新規")
            Dim frm = ui.fnc会計画面()
            ui.sub操作(Sub() frm.txt金額.Text = "5000")
            ui.subF(6)
            ' F6 opens credit entry by focusing the card-code box, which must be filled before the
            ' instalment count.
            Assert.Equal("txtCredit", ui.fnc取得(Function() frm.ActiveControl.Name))
            ui.sub入力(frm.txtCredit, "2")
            ui.sub入力(frm.txt回数, "3")
            Assert.Equal({"クレジット", "5,000", "2", "ＪＣＢ", "3"},
                         {"TENDER", "KINGAKU", "CREDIT", "CREDIT_NM", "KAISU"}.Select(Function(strCol) fnc列(ui, frm, strCol).Single()).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub 一覧からコードと名称を選ぶ()
        Using ui As New 画面操作("新規")
            Dim frm = ui.fnc会計画面()
            ' マウスで選ぶ時と同じ: フォーカスのある一覧を開き、項目の上でボタンを離す (一覧は Mono が閉じる)。各一覧で 2 回選ぶ
            For Each cbo In {frm.cboTender, frm.cboCredit, frm.cbo回数}
                ' The width is captured before dropping down so that each selection can also prove
                ' the combo width did not change.
                Dim intWidth = ui.fnc取得(Function() cbo.Width)
                ' Index 1 and the last index are picked, so the final state shows the last entry
                ' of each list.
                For Each intIndex In {1, cbo.Items.Count - 1}
                    ui.sub操作(Sub() cbo.Focus())
                    Assert.Equal({intWidth, intIndex}, ui.fnc取得(Function()
                                                                     cbo.DroppedDown = True
                                                                     Dim lst = CType(GetType(ComboBox).GetField("listbox_ctrl", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(cbo), Control)
                                                                     ' lParam packs y in the high 16 bits and x in the
                                                                     ' low bits. y is the vertical centre of item
                                                                     ' intIndex; for example, an ItemHeight of 20 and
                                                                     ' index 1 give 20 + 10 = 30. x is 5 pixels in from
                                                                     ' the left.
                                                                     Dim lp As New IntPtr(((cbo.ItemHeight * intIndex + cbo.ItemHeight \ 2) << 16) Or 5)
                                                                     lst.WindowTarget.OnMessage(Message.Create(lst.Handle, &H202, IntPtr.Zero, lp))
                                                                     Return {cbo.Width, cbo.SelectedIndex}
                                                                 End Function))
                Next
            Next
            ' The last entries are tender 6 of 6 rows, card 4 of 4 and instalments 12, the last of
            ' 6 rows. Picking from a list fills both the code box and its name label.
            Assert.Equal({"6", "ポイント", "4", "アメックス", "12", "１２回"},
                         ui.fnc取得(Function() {frm.txtTender.Text, frm.lblTenderNM.Text, frm.txtCredit.Text, frm.lblCreditNM.Text, frm.txt回数.Text, frm.lbl回数NM.Text}))
        End Using
    End Sub

    <Fact>
    Public Sub 会計行を削除する()
        Using ui As New 画面操作("新規")
            Dim frm = ui.fnc会計画面()
            ' Two rows of 1,000 are added: cash with F5 and credit sale with F7.
            For Each intKey In {5, 7}
                ui.sub操作(Sub() frm.txt金額.Text = "1000")
                ui.subF(intKey)
            Next
            ' 1 行目の 削除 をクリック
            ui.sub操作(Sub()
                          ' Column 5 is the 削除 button column. The message pair targets the centre
                          ' of row 0's cell, packed as y high and x low.
                          Dim rect = frm.dgv会計.GetCellDisplayRectangle(5, 0, False)
                          Dim lp As New IntPtr(((rect.Y + rect.Height \ 2) << 16) Or (rect.X + rect.Width \ 2))
                          frm.dgv会計.WindowTarget.OnMessage(Message.Create(frm.dgv会計.Handle, &H201, New IntPtr(1), lp))
                          frm.dgv会計.WindowTarget.OnMessage(Message.Create(frm.dgv会計.Handle, &H202, IntPtr.Zero, lp))
                      End Sub)
            Assert.Equal({"売掛"}, fnc列(ui, frm, "TENDER"))
            ' Only the 1,000 credit-sale row is left: 10,360 − 1,000 = 9,360.
            Assert.Equal("9,360", ui.fnc取得(Function() frm.lbl残金額.Text))
            ' 残りの行の 削除 で Enter
            ui.sub操作(Sub()
                          frm.dgv会計.Focus()
                          ' Enter acts on the current cell, so focus and CurrentCell must both be
                          ' on the delete column first.
                          frm.dgv会計.CurrentCell = frm.dgv会計.Rows(0).Cells(5)
                      End Sub)
            ui.subキー(frm.dgv会計, Keys.Enter)
            Assert.Empty(fnc列(ui, frm, "TENDER"))
            ' With no rows left, the remainder returns to the full 10,360.
            Assert.Equal("10,360", ui.fnc取得(Function() frm.lbl残金額.Text))
        End Using
    End Sub

    <Fact>
    Public Sub 免税を切り替える()
        Using ui As New 画面操作("新規")
            Dim frm = ui.fnc会計画面()
            ' Collects the general-goods, consumables and tax-free labels plus the slip total, so
            ' each toggle state is compared in one call.
            Dim fnc免税 = Function() ui.fnc取得(Function() {frm.lblTotalIppan.Text, frm.lblTotalIppanTax.Text, frm.lblTotalIppanMessage.Text,
                                                         frm.lblTotalSyomou.Text, frm.lblTotalSyomouTax.Text, frm.lblTotalSyomouMessage.Text,
                                                         frm.lblTotalTaxFree.Text, frm.lbl伝票合計.Text})
            ' F11 switches tax-free on. A second F11 switches it back off.
            ui.subF(11)
            ' 一般物品 6,000 (内税 6,600 の税抜) は免税、消耗品 2,000 は範囲外
            Assert.Equal({"6,000", "-600", "", "2,000", "0", "金額範囲外", "-600", "9,760"}, fnc免税())
            ' Subtotal discount entry is locked while tax-free is on.
            Assert.True(ui.fnc取得(Function() frm.txt小計値引.ReadOnly AndAlso frm.txt小計割引.ReadOnly))
            ui.sub操作(Sub() frm.btnToggleSyomou.PerformClick())
            ' Dropping consumables changes only their lines. They contributed nothing before, so
            ' the total stays 9,760.
            Assert.Equal({"6,000", "-600", "", "0", "0", "対象商品なし", "-600", "9,760"}, fnc免税())
            ui.subF(11)
            Assert.Equal("10,360", ui.fnc取得(Function() frm.lbl伝票合計.Text))
            Assert.False(ui.fnc取得(Function() frm.txt小計値引.ReadOnly))
        End Using
    End Sub

    <Fact>
    Public Sub 中止と戻る()
        Using ui As New 画面操作("新規")
            ' The slip file is read before the screen opens so that cancelling can be shown to
            ' leave it byte-for-byte unchanged.
            Dim strBefore = File.ReadAllText(ui.strSlip)
            Dim frm = ui.fnc会計画面()
            ui.sub入力(frm.txt小計値引, "500")
            ui.sub操作(Sub() frm.txt金額.Text = "1000")
            ui.subF(5)
            ' F3 clears both the payment rows and the subtotal discount, bringing the remainder
            ' back to 10,360.
            ui.subF(3)
            Assert.Empty(fnc列(ui, frm, "TENDER"))
            Assert.Equal({"0", "0", "10,360"}, ui.fnc取得(Function() {frm.txt小計割引.Text, frm.txt小計値引.Text, frm.lbl残金額.Text}))
            ' F1 closes the screen with Cancel and returns to the visible main window, without
            ' writing the slip.
            ui.subF(1)
            Assert.Equal(DialogResult.Cancel, ui.fnc取得(Function() frm.DialogResult))
            Assert.Null(ui.fnc画面(Of frmH0501MZ_会計)())
            Assert.True(ui.fnc取得(Function() ui.frmMain.Visible))
            Assert.Equal(strBefore, File.ReadAllText(ui.strSlip))
        End Using
    End Sub

    <Fact>
    Public Sub 実行で合計行を作って登録する()
        ' This re-enables the run confirmation that 画面操作 switches off by default.
        Using ui As New 画面操作("新規", subSet:=Sub() gblnIni実行chk = True)
            Dim frm = ui.fnc会計画面()
            ' Each entry is amount, tender code, card code and instalment count. Cash uses F5.
            ' Credit is entered through the code boxes, and the Enter on the instalment box adds
            ' the row. The amounts total 10,360.
            For Each strRow In {"1000,1,,", "2000,1,,", "3000,2,1,1", "1000,2,1,1", "3360,2,2,3"}
                Dim strF = strRow.Split(","c)
                ui.sub操作(Sub()
                              frm.txt金額.Text = strF(0)
                              frm.txtTender.Text = strF(1)
                          End Sub)
                If strF(1) = "1" Then
                    ui.subF(5)
                Else
                    ui.sub入力(frm.txtCredit, strF(2))
                    ui.sub入力(frm.txt回数, strF(3))
                End If
            Next
            ui.subF(12)
            ' Answering No keeps the screen open, which the next assertion checks.
            Assert.Equal("　新規登録処理　を実行してもいよろしいですか？　", ui.fncメッセージ(DialogResult.No))
            Assert.NotNull(ui.fnc画面(Of frmH0501MZ_会計)())
            ui.subF(12)
            ui.fncメッセージ(DialogResult.Yes)
            ' After Yes, registration ends the program, so the UI thread must finish before the
            ' globals and file are read.
            ui.sub終了待ち()
            ' Rows with the same tender, card and count are merged: cash 1,000 + 2,000 = 3,000,
            ' and card 1 / 1 instalment 3,000 + 1,000 = 4,000. Payment entries start at index 2,
            ' hence Skip(2).
            Assert.Equal({"1:3000:0:0", "2:4000:1:1", "2:3360:2:3"},
                         gudtGoukei.Skip(2).Select(Function(udt) String.Join(":", udt.intDKUBN, udt.DecDATA1, udt.DecDATA3, udt.DecDATA4)).ToArray())
            Assert.Equal({"T,1,3000,0,0", "T,2,4000,1,1", "T,2,3360,2,3"}, File.ReadAllLines(ui.strSlip).Where(Function(str) str.StartsWith("T")).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub 変更は保存した会計を読み込む()
        ' The header carries subtotal discount 500, 区分 1, total 9,855 and tracking code 2. It is
        ' followed by example_slip.txt from character index 19 on, then three T lines.
        Dim strSlip = "H,20261216,500,1,9855,2" & vbLf & File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "example_slip.txt")).Substring(19) &
                      "T,1,5000,0,0" & vbLf & "T,2,4855,1,1" & vbLf & "T,21,100,0,0" & vbLf
        Using ui As New 画面操作("変更", strSlip, Sub() gintTrackingPro = 1)
            Dim frm = ui.fnc会計画面()
            ' The DKUBN 21 line is loaded but is not shown as a payment row.
            Assert.Equal({"現金", "クレジット"}, fnc列(ui, frm, "TENDER"))
            Assert.Equal({"", "ＶＩＳＡ"}, fnc列(ui, frm, "CREDIT_NM"))
            ' 5,000 + 4,855 = 9,855 covers the total, so the remainder is 0. Tracking code 2 shows
            ' as 社員割引.
            Assert.Equal({"500", "0", "社員割引"}, ui.fnc取得(Function() {frm.txt小計値引.Text, frm.lbl残金額.Text, frm.lblTrackingPro.Text}))
            Assert.Equal(gcolB変更, ui.fnc取得(Function() frm.BackColor))
        End Using
    End Sub

    <Fact>
    Public Sub トラッキングプロモーションを選ぶ()
        Using ui As New 画面操作("新規", subSet:=Sub() gintTrackingPro = 1)
            Dim frm = ui.fnc会計画面()
            ui.sub入力(frm.txt小計値引, "500")
            ' With tracking promotions on, entering a discount opens the promotion picker.
            Dim frmTP = ui.fnc画面(Of frmTrackingPro)()
            ui.sub操作(Sub()
                          ' List index 1 corresponds to code 2, 社員割引.
                          frmTP.lstTrackingPro.SelectedIndex = 1
                          frmTP.btn選択.PerformClick()
                      End Sub)
            Assert.Equal(2, gintTrackingProCD)
            Assert.Equal("社員割引", ui.fnc取得(Function() frm.lblTrackingPro.Text))
            ' Setting the discount back to 0 clears the chosen promotion and does not reopen the
            ' picker.
            ui.sub入力(frm.txt小計値引, "0")
            Assert.Null(ui.fnc画面(Of frmTrackingPro)())
            Assert.Equal(0, gintTrackingProCD)
            Assert.Equal("", ui.fnc取得(Function() frm.lblTrackingPro.Text))
        End Using
    End Sub

    <Fact>
    Public Sub 拒否_入力額()
        Using ui As New 画面操作("新規")
            Dim frm = ui.fnc会計画面()
            ' 20,000 is more than the 10,360 remainder, so it is refused.
            ui.sub操作(Sub() frm.txt金額.Text = "20000")
            ui.subF(5)
            Assert.Equal("残金額より大きな金額です。", ui.fncメッセージ())
            ui.sub操作(Sub() frm.txt金額.Text = "0")
            ui.subF(5)
            Assert.Equal("金額の入力がありません。", ui.fncメッセージ())
            ' Entering a tender code with a 0 amount is refused the same way as F5.
            ui.sub入力(frm.txtTender, "1")
            Assert.Equal("金額の入力がありません。", ui.fncメッセージ())
            Assert.Empty(fnc列(ui, frm, "TENDER"))
        End Using
    End Sub

    <Fact>
    Public Sub 拒否_値引額()
        Using ui As New 画面操作("新規")
            Dim frm = ui.fnc会計画面()
            ' The discount is checked against the slip total. On refusal, focus stays in the
            ' discount box and the total is unchanged.
            ui.sub入力(frm.txt小計値引, "20000")
            Assert.Equal("伝票合計より大きな金額です。", ui.fncメッセージ())
            Assert.Equal("txt小計値引", ui.fnc取得(Function() frm.ActiveControl.Name))
            Assert.Equal("txt小計値引", ui.fnc取得(Function() frm.ActiveControl.Name))
            Assert.Equal("10,360", ui.fnc取得(Function() frm.lbl伝票合計.Text))
        End Using
    End Sub

    <Fact>
    Public Sub 拒否_残金額がある実行()
        Using ui As New 画面操作("新規")
            ui.fnc会計画面()
            ui.subF(12)
            ' F12 with money still owed shows a message and keeps the screen. No T lines are
            ' written to the slip.
            Assert.Equal("残金額が ゼロ ではありません。  処理を中止します。", ui.fncメッセージ())
            Assert.NotNull(ui.fnc画面(Of frmH0501MZ_会計)())
            Assert.DoesNotContain(File.ReadAllLines(ui.strSlip), Function(str) str.StartsWith("T"))
        End Using
    End Sub

    <Fact>
    Public Sub 拒否_未登録の支払回数()
        Using ui As New 画面操作("新規")
            Dim frm = ui.fnc会計画面()
            ui.sub操作(Sub() frm.txt金額.Text = "1000")
            ui.subF(6)
            ' Instalment count 5 has no registration, so no row is added.
            ui.sub入力(frm.txt回数, "5")
            Assert.Equal("このクレジットの登録はありません。", ui.fncメッセージ())
            Assert.Empty(fnc列(ui, frm, "TENDER"))
            ' 0 回は登録が無くても受け付ける
            ui.sub入力(frm.txt回数, "0")
            Assert.Equal({"0"}, fnc列(ui, frm, "KAISU"))
        End Using
    End Sub

End Class
