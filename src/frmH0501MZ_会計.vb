''' <summary>
''' Runs the payment step of a sale: it shows the sales total, subtotal discount, tax and the
''' tax-free totals held by a shared Total object, and collects one grid row per payment until
''' nothing remains to be paid. Load builds the header and function-key panels and resets the
''' inputs. For a change or delete, Shown reloads the stored payment rows from gobjURTZ. Each edit
''' of the discount, a tax-free toggle or a grid row goes through Total.Calc and IndicateAmount, so
''' the labels and the remaining amount stay in step. F12 is accepted only when the remainder is
''' zero; it then fills gudtGoukei through subMake合計行 and closes with DialogResult.Yes.
''' </summary>
Public Class frmH0501MZ_会計
#Region " 変数 "
    ''' <summary>
    ''' The caller supplies the sales total and the subtotal discount before showing the form. On a
    ''' successful F12 the discount and slip total are written back into these fields so the caller
    ''' can read what changed.
    ''' </summary>
    Public mdec売価計 As Decimal = Nothing
    Public mdec消費税 As Decimal = Nothing
    Public mdec伝票合計 As Decimal = Nothing
    Public mdec小計値引 As Decimal = Nothing
    ''' <summary>
    ''' Indexed 1 to 24 by function-key number; subInit_FuncPanel fills it from the panel's enabled
    ''' flags during Load.
    ''' </summary>
    Private mblnFkeyUse(24) As Boolean
    ''' <summary>
    ''' Set True while the mouse is over the credit or installment combo boxes, and False when it
    ''' leaves.
    ''' </summary>
    Private mblnChk_Cancel As Boolean = False
    ''' <summary>
    ''' Raised at the start of fnc実行処理 and cleared once the F12 handling is over, so a second F12
    ''' that arrives while the first is still running does nothing.
    ''' </summary>
    Private mblnDoubleAction As Boolean = False
    Private mfrmParent As H0501MZ.frmH0501MZ

    ''' <summary>免税対象外を表示するメッセージ（対象商品なし）</summary>
    Const TargetIsNothing As String = "対象商品なし"

    ''' <summary>免税対象外を表示するメッセージ（金額範囲外）</summary>
    Const OutOfRange As String = "金額範囲外"

    Private _Total As Total
    ''' <summary>
    ''' The form reads this object in every amount calculation, starting in Load, so it must be
    ''' assigned before the form is shown.
    ''' </summary>
    Public Property Total As Total
        Get
            Return _Total
        End Get
        Set(ByVal value As Total)
            _Total = value
        End Set
    End Property

#End Region

#Region " Fukeyのメッセージ設定（設定は実行する処理に応じて有効にする） "
    ''' <summary> 戻る</summary>
    Const F終了 As Integer = 1

    ''' <summary> 中止</summary>
    Const F中止 As Integer = 3

    ''' <summary> 会計種別</summary>
    Const F会計1 As Integer = 5

    ''' <summary> 会計種別</summary>
    Const F会計2 As Integer = 6

    ''' <summary> 会計種別</summary>
    Const F会計3 As Integer = 7

    ''' <summary> 会計種別</summary>
    Const F会計4 As Integer = 8

    ''' <summary> 会計種別</summary>
    Const F会計5 As Integer = 9

    ''' <summary> 会計種別</summary>
    Const F会計6 As Integer = 10

    ''' <summary> 免税切り替え</summary>
    Const F免税 As Integer = 11

    ''' <summary> 実行</summary>
    Const F実行 As Integer = 12
#End Region

#Region " コンストラクタ "
    ''' <summary>
    ''' Fixes the window so it cannot be resized or closed from the title bar, and turns on
    ''' KeyPreview so the form-level KeyDown sees the function keys first. It then fills the three
    ''' pick lists.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        With Me
            .MaximizeBox = False
            .MinimizeBox = False
            .ControlBox = False
            .StartPosition = FormStartPosition.CenterScreen
            .KeyPreview = True
        End With

        subMF_Index_Get_Tender(cboTender)
        subMF_Index_Get_Credit(cboCredit)
        subMF_Index_Get_支払回数(cbo回数)
    End Sub

    ''' <summary>
    ''' Chains to the default constructor so the controls and pick lists are set up before the
    ''' parent reference is stored.
    ''' </summary>
    Public Sub New(ByVal frm As frmH0501MZ)
        Me.New()
        mfrmParent = frm
    End Sub
#End Region

#Region " Fromイベント（削除事項のメッセージ設定）  Fromイベント "

    ''' <summary>
    ''' The order matters: subInit_FuncPanel fills mblnFkeyUse, and sub画面初期化 needs Total to already
    ''' be set.
    ''' </summary>
    Private Sub frmH0501MZ_会計_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Call subInit_HeadPanel() '--------<< ヘッド表示(モジュール)
        Call subInit_FuncPanel(mblnFkeyUse) '----<< ファンクション表示(モジュール)
        sub画面初期化()
        mblnDoubleAction = False
        Me.lblTrackingPro.Text = ""
    End Sub


    ''' <summary>
    ''' Shown runs after Load. In change or delete mode it adds the saved payment rows to the grid
    ''' that Load cleared, recomputes the remainder from them, and locks the discount fields if
    ''' tax-free is already on.
    ''' </summary>
    Private Sub frmH0501MZ_会計_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        cntFP.cntsubFP_Disp(1)

        Call sub処理区分画面設定(genmMode)

        If genmMode <> 処理Mode.新規 Then
            ' The sum this returns is not used; the remainder is taken from the grid rows on the
            ' next statement instead.
            Call fnc表示dgvGrid(gobjURTZ.mintT_Raed_Max)

            Me.lbl残金額.Text = (Me.Total.Total - Me.GetPayment()).ToString("#,0") '残金額を再計算する

            Me.LockSNebkAndTaxfree()

            cntFP.mcntFPstrMsg = "訂正する行を 削除 して、再登録出来ます。" '-----<< メッセージセット
            cntFP.cntsubFP_Disp(5)

            ' Shows the saved tracking name only when tracking is enabled and a code was stored.
            If (gintTrackingPro = 1) AndAlso (gintTrackingProCD > 0) Then
                Me.lblTrackingPro.Text = fncGetNM_MyTable(gdtbTrackingPro, gintTrackingProCD)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Copies the stored enabled flags for keys 1 to 24 back into the function panel and redraws
    ''' it.
    ''' </summary>
    Private Sub subFkey_Function()

        Dim intPnt As Integer

        For intPnt = 1 To 24
            cntFP.mcntFPintF_FUNC(intPnt) = mblnFkeyUse(intPnt)
        Next
        cntFP.cntsubFP_Disp(1)

    End Sub

    ''' <summary>
    ''' Returns the form to its starting state. Both tax-free flags go off, Total is recalculated
    ''' with the caller's subtotal discount, the amount goes to 0 and the tender, credit and
    ''' installment codes go to 1 with their names looked up again. All payment rows are removed and
    ''' the discount percentage is recomputed.
    ''' </summary>
    Private Sub sub画面初期化()
        Me.Total.IppanOn = False
        Me.Total.SyomouOn = False
        Me.Total.Calc(mdec小計値引)
        With Me
            .txt金額.Text = "0"
            .txtTender.Text = "1"
            .txtCredit.Text = "1"
            .txt回数.Text = "1"

            .lblTenderNM.Text = fncGetNM_MyTable(gdtbTENDER, fncCheck_CInt(txtTender.Text))
            .lblCreditNM.Text = fncGetNM_MyTable(gdtbCREDIT, fncCheck_CInt(txtCredit.Text))
            .lbl回数NM.Text = fncGetNM_MyTable(gdtbKAISUU, fncCheck_CInt(txt回数.Text))


        End With
        If dgv会計.RowCount > 0 Then
            dgv会計.RowCount = 0
        End If

        ' The percentage is rounded up. For example, a discount of 55 on sales of 1,000 gives 5.5,
        ' shown as 6. A sales total of zero shows 100 rather than dividing by zero.
        txt小計割引.Text = (If(mdec売価計 <> 0,
                               Math.Ceiling(mdec小計値引 * 100 / mdec売価計),
                               100)
                            ).ToString("0")
        IndicateAmount()
        ' Locking runs after the reset, so with both flags now off the discount fields always end
        ' up editable.
        LockSNebkAndTaxfree()
    End Sub

    ''' <summary>
    ''' Only the background colour reflects the mode; any other mode leaves the current colour.
    ''' </summary>
    Private Sub sub処理区分画面設定(ByVal enmMode As 処理Mode)
        Select Case enmMode
            Case 処理Mode.新規
                Me.BackColor = gcolB新規
            Case 処理Mode.変更
                Me.BackColor = gcolB変更
            Case 処理Mode.削除
                Me.BackColor = gcolB削除
        End Select

    End Sub

    ''' <summary>
    ''' 上段キーイベント(F1～F24まで).
    ''' </summary>
    Private Sub frmH0501MZ_会計_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F1 To Keys.F24        'ファンクションキー
                ' Turns the key into its function number, so F1 gives 1 and F12 gives 12, matching
                ' the F-constants.
                cntFP.cntFkey_Down_Chk(e.KeyCode - Keys.F1 + 1)
            Case Keys.ShiftKey      'シフトキー単独は以降の処理をしない
                Exit Sub

            Case Keys.Up
                ' Up arrow does not move focus out of the grid or out of the first input field. It
                ' also stays in the amount field when the discount fields above it are read-only.
                ' Anywhere else it moves to the previous control.
                If ActiveControl Is dgv会計 _
                        OrElse ActiveControl Is txt小計割引 _
                        OrElse (ActiveControl Is txt金額 _
                                AndAlso txt小計値引.ReadOnly = True) Then
                Else
                    Me.SelectNextControl(ActiveControl, False, True, True, True)
                End If
                Exit Sub
            Case Keys.Down
                ' Down arrow stops at the installment field, the last input, and inside the grid.
                ' Anywhere else it moves to the next control.
                If ActiveControl Is dgv会計 _
                        OrElse ActiveControl Is txt回数 Then
                Else
                    Me.SelectNextControl(ActiveControl, True, True, True, True)
                End If
                Exit Sub
            Case Keys.PageUp
            Case Keys.PageDown
            Case Else
        End Select

    End Sub

    ''' <summary>
    ''' 下段ファンクションキークリックイベント
    ''' </summary>
    ''' <param name="e">クリックされたFキー番号</param>
    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles cntFP.cntFkey_Down
        ' The panel raises the function number for both real key presses and button clicks, so
        ' every command is handled here.
        Select Case e
            Case F終了          'エスケープキー

                DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()


            Case F中止
                ' F3 drops every payment row and the discount, then puts focus back on the
                ' percentage field.
                Call sub画面初期化()
                txt小計割引.Focus()
                txt小計割引.SelectAll()


            ' The tender code is the key's offset from F5, so F5 gives 1 and F7 to F10 give 3 to
            ' 6. Each adds the amount in txt金額 as one row at once.
            Case F会計1, F会計3 To F会計6
                Call subAdd(e - F会計1 + 1)

            Case F会計2
                ' F6 does not add a row. It switches the tender to 2 and sends focus to the
                ' credit-company code; the row is added later by Enter in the installment field.
                If txtTender.Text <> "2" Then
                    txtTender.Text = "2"
                    lblTenderNM.Text = fncGetNM_MyTable(gdtbTENDER, fncCheck_CInt(txtTender.Text))
                End If
                txtCredit.Focus()

            Case F免税
                ' One key drives both categories: if either is on, both go off and the discount
                ' fields unlock; otherwise both go on and the fields lock.
                If Me.Total.IppanOn OrElse Me.Total.SyomouOn Then
                    Me.Total.IppanOn = False
                    Me.Total.SyomouOn = False
                    SetSNebkReadOnly(False)
                Else
                    Me.Total.IppanOn = True
                    Me.Total.SyomouOn = True
                    SetSNebkReadOnly(True)
                End If
                ' Calc is called with no argument here, while the discount paths pass an amount.
                Me.Total.Calc()
                IndicateAmount()
                txt金額.Focus()

                'F実行
            Case F実行
                If (mblnDoubleAction = True) Then
                    Exit Sub
                End If

                ' Before closing, the discount and slip total are stored in the public fields.
                ' Both are parsed from their displayed text.
                If fnc実行処理(genmMode) = True Then
                    '実行処理(新規、変更、削除)
                    Me.DialogResult = Windows.Forms.DialogResult.Yes
                    Me.mdec小計値引 = fncCheck_CInt(txt小計値引.Text) '小計値引の変更、変更有の判定用
                    Me.mdec伝票合計 = fncCheck_CInt(lbl伝票合計.Text)
                    Me.Close()

                Else
                    txt金額.Focus()
                End If
                ' Runs on the failure path as well, so F12 can be tried again after the user
                ' corrects the entry.
                mblnDoubleAction = False

        End Select

    End Sub

    ''' <summary>
    ''' 実行処理
    ''' </summary>
    ''' <returns>True:チェックOK.False:チェックNG</returns>
    Private Function fnc実行処理(ByVal enmMode As 処理Mode) As Boolean
        ' Returns False when the remaining amount is not zero or the user declines the
        ' confirmation. The confirmation is asked only when the ini setting gblnIni実行chk is on. On
        ' success it builds gudtGoukei from the grid before returning True.
        Dim strMsgBody As String = ""
        Dim decAmount As Decimal
        Dim strModeNM As String = ""
        Dim res As DialogResult

        ' Thousands separators are removed so the displayed text converts to a Decimal.
        decAmount = Replace(lbl残金額.Text, ",", "") '残金額

        ' Set before the checks so it covers the message boxes too; the F12 handler clears it
        ' afterwards.
        mblnDoubleAction = True
        If decAmount <> 0 Then
            strMsgBody = "残金額が " & "ゼロ" & " ではありません。  " & "処理を中止します。"
            MessageBox.Show(strMsgBody, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If


        If gblnIni実行chk = True Then '実行処理INIファイルチェック
            Select Case enmMode
                Case 処理Mode.新規
                    strModeNM = "　新規登録処理　"
                Case 処理Mode.変更
                    strModeNM = "　変更登録処理　"
                Case 処理Mode.削除
                    strModeNM = "　削除処理　"
            End Select

            strMsgBody = strModeNM & "を実行してもいよろしいですか？　"
            res = MessageBox.Show(strMsgBody, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If res = Windows.Forms.DialogResult.No Then
                Return False
            End If
        End If
        Call subMake合計行()
        Return True

    End Function

    ''' <summary>
    ''' A blank percentage becomes "0", so the Validated handler always sees a number.
    ''' </summary>
    Private Sub txt小計割引_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt小計割引.Validating
        If String.IsNullOrWhiteSpace(txt小計割引.Text) Then
            txt小計割引.Text = "0"
        End If
    End Sub


    ''' <summary>
    ''' Turns a percentage into a discount amount and recalculates everything. A value of "0" skips
    ''' the recalculation, so the discount already in effect stays.
    ''' </summary>
    Private Sub txt小計割引_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt小計割引.Validated
        If txt小計割引.ReadOnly Then
            Return
        End If
        If txt小計割引.Text <> "0" Then
            Dim decUrkei As Decimal = Decimal.Parse(Me.lbl売価合計.Text)
            Dim decWari As Decimal = Decimal.Parse(txt小計割引.Text)
            ' For example, sales of 12,345 at 10% give 1,234.5, which fncRound brings to a whole
            ' amount under the gint値引端数処理 setting.
            Dim decSNebk As Decimal = fncRound(decUrkei * decWari / 100, 0, gint値引端数処理)
            ' Records that the discount was entered as a percentage (2); entry as an amount
            ' records 1.
            gint小計値引区分 = 2
            Me.Total.Calc(decSNebk)
            IndicateAmount()

            ' When tracking is enabled, a percentage discount opens the tracking dialog. The label
            ' then shows the chosen code's name, or is cleared if no code was chosen.
            If gintTrackingPro = 1 Then
                Dim frm As New frmTrackingPro
                frm.ShowDialog()
                Me.Refresh()

                If gintTrackingProCD > 0 Then
                    Me.lblTrackingPro.Text = fncGetNM_MyTable(gdtbTrackingPro, gintTrackingProCD)
                Else
                    Me.lblTrackingPro.Text = ""
                End If
            End If

            txt金額.Focus()
            txt金額.SelectAll()
        End If
    End Sub
    ''' <summary>
    ''' Rejects a discount larger than the sales total. Setting e.Cancel keeps focus in the field
    ''' until the value is fixed.
    ''' </summary>
    Private Sub txt小計値引_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt小計値引.Validating
        If String.IsNullOrWhiteSpace(txt小計値引.Text) Then
            txt小計値引.Text = "0"
        End If


        Dim decSNebk As Decimal = Replace(txt小計値引.Text, ",", "")
        Dim decUrkei As Decimal = Replace(lbl売価合計.Text, ",", "")

        If decUrkei < decSNebk Then
            Dim strMsgBody As String = "伝票合計より大きな金額です。"
            MessageBox.Show(strMsgBody, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            e.Cancel = True
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' Works out the percentage from the entered amount the opposite way: 55 off 1,000 rounds up to
    ''' 6, and a zero sales total shows 100. It then recalculates Total with the amount as entered.
    ''' </summary>
    Private Sub txt小計値引_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt小計値引.Validated
        If txt小計値引.ReadOnly Then
            Return
        End If

        Dim decSNebk As Decimal = Replace(txt小計値引.Text, ",", "")
        Dim decUrkei As Decimal = Replace(lbl売価合計.Text, ",", "")
        txt小計割引.Text = (If(decUrkei <> 0,
                               Math.Ceiling(decSNebk * 100 / decUrkei),
                               100)
                            ).ToString("0")
        gint小計値引区分 = 1

        Me.Total.Calc(decSNebk)
        Me.IndicateAmount()

        ' A zero discount, or tracking being off, resets the tracking code to 0, so no code is
        ' kept for a slip without a discount.
        If decSNebk <> 0 AndAlso gintTrackingPro = 1 Then
            Dim frm As New frmTrackingPro
            frm.ShowDialog()
            Me.Refresh()

            If gintTrackingProCD > 0 Then
                Me.lblTrackingPro.Text = fncGetNM_MyTable(gdtbTrackingPro, gintTrackingProCD)
            Else
                Me.lblTrackingPro.Text = ""
            End If
        Else
            gintTrackingProCD = 0
            Me.lblTrackingPro.Text = String.Empty
        End If

        txt金額.Focus()
        txt金額.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter here only warns when the amount is over the remainder or is zero; no row is added from
    ''' this field.
    ''' </summary>
    Private Sub txt金額_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt金額.KeyDown
        Dim decAmount As Decimal = Replace(lbl残金額.Text, ",", "")
        Dim decInput As Decimal
        Dim strMsgBody As String = ""

        If e.KeyCode = Keys.Enter Then

            If txt金額.Text = "" Then
                txt金額.Text = "0"
            End If
            decInput = Replace(txt金額.Text, ",", "")

            If decAmount < decInput Then
                strMsgBody = "残金額より大きな金額です。"
                MessageBox.Show(strMsgBody, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            ElseIf decInput = 0 Then
                strMsgBody = "金額の入力がありません。"
                MessageBox.Show(strMsgBody, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            End If
        End If
    End Sub

    ''' <summary>
    ''' A blank amount is set to "0" on any key, not just Enter. On Enter with a valid amount,
    ''' tender 2 moves on to the credit fields. Any other tender adds a row straight away, but only
    ''' if its code has a name in the tender table.
    ''' </summary>
    Private Sub txtTender_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTender.KeyDown
        Dim decAmount As Decimal = Replace(lbl残金額.Text, ",", "")
        Dim decInput As Decimal
        Dim strMsgBody As String = ""

        If txt金額.Text = "" Then
            txt金額.Text = "0"
        End If
        decInput = Replace(txt金額.Text, ",", "")

        If e.KeyCode = Keys.Enter Then
            If decAmount < decInput Then
                strMsgBody = "残金額より大きな金額です。"
                MessageBox.Show(strMsgBody, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                e.Handled = True
                txt金額.Focus()

            ElseIf 0 = decInput Then
                strMsgBody = "金額の入力がありません。"
                MessageBox.Show(strMsgBody, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                e.Handled = True
                txt金額.Focus()

            ElseIf 0 < decInput Then
                If Me.txtTender.Text = "2" Then
                    txtCredit.Focus()
                Else
                    Me.lblTenderNM.Text = fncGetNM_MyTable(gdtbTENDER, fncCheck_CInt(txtTender.Text))
                    If Me.lblTenderNM.Text <> "未登録" Then
                        subAdd(fncCheck_CInt(txtTender.Text))
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the tender name whenever the code field is left, whether it was typed or picked.
    ''' </summary>
    Private Sub txtTender_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTender.Validated
        Me.lblTenderNM.Text = fncGetNM_MyTable(gdtbTENDER, fncCheck_CInt(Me.txtTender.Text))
    End Sub
    Private Sub txtCredit_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCredit.Validated
        If txtCredit.Text <> "" Then
            lblCreditNM.Text = fncGetNM_MyTable(gdtbCREDIT, fncCheck_CInt(txtCredit.Text))
        End If
    End Sub
    ''' <summary>
    ''' The name is looked up again only when the label already has text.
    ''' </summary>
    Private Sub txt回数_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt回数.Validated
        If lbl回数NM.Text <> "" Then
            lbl回数NM.Text = fncGetNM_MyTable(gdtbKAISUU, fncCheck_CInt(txt回数.Text))
        End If
    End Sub

    ''' <summary>
    ''' This is where a credit row gets added. Installment code 0 is accepted even without a
    ''' registered name, any other code must exist in the installment table, and the row uses
    ''' whatever tender code is in txtTender.
    ''' </summary>
    Private Sub txt回数_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt回数.KeyDown
        Dim decAmount As Decimal = Replace(lbl残金額.Text, ",", "")
        Dim decInput As Decimal
        Dim strMsgBody As String = ""

        If txt金額.Text = "" Then
            txt金額.Text = "0"
        End If
        decInput = Replace(txt金額.Text, ",", "")

        If e.KeyCode = Keys.Enter Then
            If decAmount < decInput Then
                strMsgBody = "残金額より大きな金額です。"
                MessageBox.Show(strMsgBody, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                e.Handled = True
                txt金額.Focus()

            ElseIf 0 = decInput Then
                strMsgBody = "金額の入力がありません。"
                MessageBox.Show(strMsgBody, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                e.Handled = True
                txt金額.Focus()

            ElseIf 0 < decInput Then
                Dim intKaisu As Integer = fncCheck_CInt(txt回数.Text)
                lbl回数NM.Text = fncGetNM_MyTable(gdtbKAISUU, intKaisu)
                If intKaisu = 0 OrElse lbl回数NM.Text <> "未登録" Then
                    subAdd(fncCheck_CInt(txtTender.Text))
                Else
                    strMsgBody = "この" & lblCredit.Text & "の登録はありません。"
                    MessageBox.Show(strMsgBody, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both tax-free buttons share this handler; each toggles only its own category. The discount
    ''' fields stay locked while either one is on.
    ''' </summary>
    Private Sub btnToggleIppan_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnToggleIppan.Click, btnToggleSyomou.Click
        If sender Is btnToggleIppan Then
            Me.Total.IppanOn = Not Me.Total.IppanOn
        Else
            Me.Total.SyomouOn = Not Me.Total.SyomouOn
        End If
        Me.SetSNebkReadOnly(Me.Total.IppanOn OrElse Me.Total.SyomouOn)

        Me.Total.Calc()
        IndicateAmount()
        txt金額.Focus()
    End Sub

    ''' <summary>
    ''' Copies every figure from Total into the labels and recomputes the remainder as the slip
    ''' total minus the sum of the grid amounts. All colours and messages are reset first, so a red
    ''' warning from an earlier state never remains.
    ''' </summary>
    Private Sub IndicateAmount()
        lbl売価合計.Text = Me.Total.Urkei.ToString("#,0")
        txt小計値引.Text = Me.Total.SNebk.ToString("#,0")
        lblTtax.Text = Me.Total.Tax.ToString("#,0")
        lbl伝票合計.Text = Me.Total.Total.ToString("#,0")
        lbl残金額.Text = (Me.Total.Total - Me.GetPayment()).ToString("#,0") '残金額を再計算する
        '免税
        lblTotalIppan.Text = Me.Total.IppanUrkei.ToString("#,0")
        lblTotalIppanTax.Text = Me.Total.IppanTax.ToString("#,0")
        lblTotalSyomou.Text = Me.Total.SyomouUrkei.ToString("#,0")
        lblTotalSyomouTax.Text = Me.Total.SyomouTax.ToString("#,0")
        lblTotalTaxFree.Text = (Me.Total.IppanTax + Me.Total.SyomouTax).ToString("#,0")
        '免税メッセージ
        lblTotalIppanMessage.Text = String.Empty
        lblTotalIppan.ForeColor = SystemColors.ControlText
        lblTotalIppanTax.ForeColor = SystemColors.ControlText
        lblTotalSyomouMessage.Text = String.Empty
        lblTotalSyomou.ForeColor = SystemColors.ControlText
        lblTotalSyomouTax.ForeColor = SystemColors.ControlText
        ' Warnings appear only while tax-free is on. A category that does not qualify shows "no
        ' target goods" when its sales are zero and "out of range" otherwise, and its labels turn
        ' red.
        If Me.Total.IppanOn OrElse Me.Total.SyomouOn Then
            If Not Me.Total.IsTaxFreeIppan Then
                lblTotalIppanMessage.Text = If(Me.Total.IppanUrkei = 0, TargetIsNothing, OutOfRange)
                lblTotalIppan.ForeColor = Color.Red
                lblTotalIppanTax.ForeColor = Color.Red
            End If
            If Not Me.Total.IsTaxFreeSyomou Then
                lblTotalSyomouMessage.Text = If(Me.Total.SyomouUrkei = 0, TargetIsNothing, OutOfRange)
                lblTotalSyomou.ForeColor = Color.Red
                lblTotalSyomouTax.ForeColor = Color.Red
            End If
        End If
        btnToggleIppan.Text = If(Me.Total.IppanOn, "解除", "免税")
        btnToggleSyomou.Text = If(Me.Total.SyomouOn, "解除", "免税")
    End Sub

    ''' <summary>
    ''' Adds up the amount column of every grid row. An empty grid gives 0, so the remainder equals
    ''' the slip total.
    ''' </summary>
    Private Function GetPayment() As Decimal
        Dim Payment As Decimal
        For Each Row As DataGridViewRow In dgv会計.Rows
            Payment += CDec(Row.Cells("KINGAKU").Value)
        Next
        Return Payment
    End Function

    ''' <summary>
    ''' 免税の状態から小計割引・小計値引を入力できるかを設定します。免税中は readonly=True、それ以外は readonly=False になります。
    ''' </summary>
    Private Sub LockSNebkAndTaxfree()
        Me.SetSNebkReadOnly(Me.Total.IppanOn OrElse Me.Total.SyomouOn)
    End Sub
    ''' <summary>
    ''' True makes both discount fields read-only with a grey background; False makes them editable
    ''' with a white background. Their Validated handlers return early while the fields are
    ''' read-only.
    ''' </summary>
    Private Sub SetSNebkReadOnly(ByVal flg As Boolean)

        If flg = True Then
            Me.txt小計割引.ReadOnly = True
            Me.txt小計値引.ReadOnly = True
            Me.txt小計割引.BackColor = Color.LightGray
            Me.txt小計値引.BackColor = Color.LightGray
        Else
            Me.txt小計割引.ReadOnly = False
            Me.txt小計値引.ReadOnly = False
            Me.txt小計割引.BackColor = Color.White
            Me.txt小計値引.BackColor = Color.White
        End If
    End Sub

    ''' <summary>
    ''' Shows a prompt in the function panel that matches the field getting focus, chosen by control
    ''' name. A name not listed sets an empty message.
    ''' </summary>
    Private Sub HeddaControl_GotFocus(sender As Object, e As EventArgs) Handles txt小計値引.GotFocus, txt小計割引.GotFocus, txt金額.GotFocus, txtTender.GotFocus, txtCredit.GotFocus, txt回数.GotFocus

        Dim txt As Control = CType(sender, Control)
        Dim strMsg As String = ""

        Select Case txt.Name
            Case "txt小計割引"
                strMsg = "割引率を入力して下さい。"
            Case "txt小計値引"
                strMsg = "値引額を入力して下さい。"
            Case "txt金額"
                strMsg = "金額を入力して下さい。"
            Case "txtTender"
                strMsg = "会計種別を入力して下さい。"
            Case "txtCredit"
                strMsg = "クレジット会社コードを入力して下さい。"
            Case "txt回数"
                strMsg = "クレジットの回数を入力して下さい。"
        End Select

        cntFP.mcntFPstrMsg = strMsg '-----<< メッセージセット
        cntFP.cntsubFP_Disp(5)
    End Sub

    Private Sub cboTender_MouseHover(sender As Object, e As EventArgs) Handles cboTender.MouseHover
    End Sub

    Private Sub cboTender_MouseLeave(sender As Object, e As EventArgs) Handles cboTender.MouseLeave
    End Sub

    ''' <summary>
    ''' The list is widened by the name label's width while open; DropDownClosed takes the same
    ''' width off again, so the two handlers must stay paired.
    ''' </summary>
    Private Sub cboTender_DropDown(sender As Object, e As EventArgs) Handles cboTender.DropDown
        Me.cboTender.Width += Me.lblTenderNM.Width
    End Sub

    Private Sub cboTender_DropDownClosed(sender As Object, e As EventArgs) Handles cboTender.DropDownClosed
        Me.cboTender.Width -= Me.lblTenderNM.Width
        Me.txtCredit.Focus()
    End Sub

    Private Sub cboTender_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboTender.SelectionChangeCommitted
        ' The selected index is used directly as the row number in gdtbTENDER, so the list items
        ' must be in the same order as the table rows.
        Me.txtTender.Text = gdtbTENDER.Rows.Item(cboTender.SelectedIndex).Item("CD").ToString()
        Me.lblTenderNM.Text = gdtbTENDER.Rows.Item(cboTender.SelectedIndex).Item("NM").ToString()
        ' While the list is open, DropDownClosed moves the focus; doing it here as well makes Mono
        ' close the list, and narrow the combo, twice.
        If Not Me.cboTender.DroppedDown Then Me.txtCredit.Focus()
    End Sub


    Private Sub cboCredit_MouseHover(sender As Object, e As EventArgs) Handles cboCredit.MouseHover
        mblnChk_Cancel = True
    End Sub

    Private Sub cboCredit_MouseLeave(sender As Object, e As EventArgs) Handles cboCredit.MouseLeave
        mblnChk_Cancel = False
    End Sub

    Private Sub cboCredit_DropDown(sender As Object, e As EventArgs) Handles cboCredit.DropDown
        Me.cboCredit.Width += Me.lblCreditNM.Width
    End Sub

    Private Sub cboCredit_DropDownClosed(sender As Object, e As EventArgs) Handles cboCredit.DropDownClosed
        Me.cboCredit.Width -= Me.lblCreditNM.Width
        Me.txt回数.Focus()
    End Sub

    Private Sub cboCredit_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboCredit.SelectionChangeCommitted
        ' Picks the credit code and name from gdtbCREDIT by the list index, then moves on to the
        ' installment field.
        Me.txtCredit.Text = gdtbCREDIT.Rows.Item(cboCredit.SelectedIndex).Item("CD").ToString()
        Me.lblCreditNM.Text = gdtbCREDIT.Rows.Item(cboCredit.SelectedIndex).Item("NM").ToString()
        If Not Me.cboCredit.DroppedDown Then Me.txt回数.Focus()
    End Sub

    Private Sub cbo回数_MouseHover(sender As Object, e As EventArgs) Handles cbo回数.MouseHover
        mblnChk_Cancel = True
    End Sub

    Private Sub cbo回数_MouseLeave(sender As Object, e As EventArgs) Handles cbo回数.MouseLeave
        mblnChk_Cancel = False
    End Sub

    Private Sub cbo回数_DropDown(sender As Object, e As EventArgs) Handles cbo回数.DropDown
        Me.cbo回数.Width += Me.lbl回数NM.Width
    End Sub

    Private Sub cbo回数_DropDownClosed(sender As Object, e As EventArgs) Handles cbo回数.DropDownClosed
        Me.cbo回数.Width -= Me.lbl回数NM.Width
        Me.txt回数.Focus()
    End Sub

    Private Sub cbo回数_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cbo回数.SelectionChangeCommitted
        ' Picks the installment code and name from gdtbKAISUU by the list index.
        Me.txt回数.Text = gdtbKAISUU.Rows.Item(cbo回数.SelectedIndex).Item("CD").ToString()
        Me.lbl回数NM.Text = gdtbKAISUU.Rows.Item(cbo回数.SelectedIndex).Item("NM").ToString()
        If Not Me.cbo回数.DroppedDown Then Me.txt回数.Focus()
    End Sub

#End Region

#Region " ロジック部 "
    ''' <summary>
    ''' Adds one payment row for the given tender code using the amount in txt金額, then recomputes
    ''' the remainder. When the remainder reaches zero, focus goes to F12; otherwise the amount is
    ''' cleared for the next payment.
    ''' </summary>
    Private Sub subAdd(ByVal intTender As Integer)


        Dim decAmount As Decimal = Replace(lbl残金額.Text, ",", "") '残金額
        ' Seven cells, in order: tender name, formatted amount, credit code, credit name,
        ' installments, an empty cell, and the tender code that subMake合計行 reads back as DKUBN.
        Dim vntAddLine(6) As Object
        Dim strMsgBody As String = ""
        Dim decInput As Decimal

        '会計初期値設定
        If txt金額.Text = "" Then
            txt金額.Text = "0"
        End If
        decInput = Replace(txt金額.Text, ",", "")


        ' An amount larger than what remains is refused, so the remaining amount never goes below
        ' zero. No amount is refused too, as on the Enter paths, so F5 to F10 add no 0 row.
        If decAmount < decInput Then
            strMsgBody = "残金額より大きな金額です。"
            MessageBox.Show(strMsgBody, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        ElseIf decInput = 0 Then
            strMsgBody = "金額の入力がありません。"
            MessageBox.Show(strMsgBody, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim intP As Integer
        For intP = 0 To 6
            Select Case intP
                Case 0
                    vntAddLine(intP) = fncGetNM_MyTable(gdtbTENDER, intTender)
                Case 1
                    vntAddLine(intP) = Format(decInput, "###,###,##0") '金額
                Case 2
                    ' The credit code, credit name and installment cells are filled only for
                    ' tender 2; for any other tender they stay Nothing.
                    If intTender = 2 Then
                        vntAddLine(intP) = txtCredit.Text
                    End If
                Case 3
                    If intTender = 2 Then
                        vntAddLine(intP) = lblCreditNM.Text
                    End If
                Case 4
                    If intTender = 2 Then
                        vntAddLine(intP) = txt回数.Text
                    End If
                Case 5

                Case 6
                    vntAddLine(intP) = intTender
            End Select
        Next

        Me.dgv会計.Rows.Add(vntAddLine)

        LockSNebkAndTaxfree()
        ' For example, a slip total of 5,000 with a 3,000 payment already in the grid leaves
        ' 2,000; adding 2,000 makes the text exactly "0".
        lbl残金額.Text = (Me.Total.Total - Me.GetPayment()).ToString("#,0") '残金額を再計算する
        '入力OK？
        If lbl残金額.Text = "0" Then 'あり
            cntFP.mcntFPstrMsg = "残金が ｾﾞﾛ になりました。内容を確認し、F12 実行 出来ます。"
            cntFP.cntsubFP_Disp(5)
            cntFP.cntsubFP_Focus(F実行)
        Else
            txt金額.Text = "0"
            txt金額.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Clicking a DELETE-column cell removes that row. The totals and remainder are then
    ''' recalculated, and the lock on the discount fields is set again from the tax-free flags.
    ''' </summary>
    Private Sub dgv会計_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv会計.CellClick
        ' A RowIndex of -1 is a header click and is ignored.
        If 0 < Me.dgv会計.RowCount AndAlso e.ColumnIndex = Me.DELETE.Index AndAlso e.RowIndex >= 0 Then
            Me.dgv会計.Rows.RemoveAt(e.RowIndex)
            IndicateAmount()
            LockSNebkAndTaxfree()
            txt金額.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Enter on a DELETE-column cell removes the current row, just as a click does.
    ''' </summary>
    Private Sub dgv会計_KeyDown(sender As Object, e As KeyEventArgs) Handles dgv会計.KeyDown
        If e.KeyCode = Keys.Enter _
        AndAlso 0 < Me.dgv会計.RowCount _
        AndAlso Me.dgv会計.CurrentCell.ColumnIndex = Me.DELETE.Index _
        Then
            Me.dgv会計.Rows.RemoveAt(Me.dgv会計.CurrentCell.RowIndex)
            IndicateAmount()
            LockSNebkAndTaxfree()
            txt金額.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Replaces gudtGoukei with a fresh two-element array (indices 0 and 1). It then passes each
    ''' grid row's amount, credit code, installments and tender code to subAdd売上合計, in grid order.
    ''' </summary>
    Public Sub subMake合計行()


        gudtGoukei = New clsURTZ.ClsURTZ.Data_T(1) {}

        Dim intRowMax As Integer
        Dim T_Pnt As Integer
        Dim intRec区分 As Integer
        Dim Tr As T_取引行

        intRowMax = dgv会計.RowCount

        For T_Pnt = 0 To intRowMax - 1

            With dgv会計.Rows(T_Pnt).Cells
                Tr.dec取引金額 = fncCheckNothing(.Item("KINGAKU").Value)
                Tr.intCredit区分 = fncCheckNothing(.Item("CREDIT").Value)
                Tr.intCredit回数 = fncCheckNothing(.Item("KAISU").Value)
                ' The tender code is read from the grid's own cell rather than looked up again.
                intRec区分 = .Item("DKUBN").Value 'データテーブルに関係なく、会計種別をセット
                subAdd売上合計(intRec区分, Tr)
            End With
        Next
    End Sub


#End Region

#Region "マルチIOモードOFF時"
    ''' <summary>
    ''' シェット読み込み表示（全件シェットOFF時）
    ''' </summary>
    Private Function fnc表示dgvGrid(ByVal intReadMax As Integer) As Decimal

        Dim decGrand As Decimal
        Dim i As Integer

        decGrand = 0

        For i = 2 To intReadMax
            Dim vntAddLine(6) As Object

            '区分が20を超える時消費税等の処理が入るため読み飛ばしにする。
            If gobjURTZ.mudtT(i).intDKUBN <= 20 Then
                vntAddLine(0) = fncGetNM_MyTable(gdtbTENDER, gobjURTZ.mudtT(i).intDKUBN)
                vntAddLine(1) = Format(gobjURTZ.mudtT(i).DecDATA1, "###,###,##0")
                decGrand = decGrand + gobjURTZ.mudtT(i).DecDATA1
                Select Case gobjURTZ.mudtT(i).intDKUBN
                    Case 2
                        vntAddLine(2) = gobjURTZ.mudtT(i).DecDATA3
                        vntAddLine(3) = fncGetNM_MyTable(gdtbCREDIT, gobjURTZ.mudtT(i).DecDATA3)
                        vntAddLine(4) = gobjURTZ.mudtT(i).DecDATA4
                End Select
                vntAddLine(5) = 0
                vntAddLine(6) = gobjURTZ.mudtT(i).intDKUBN
                dgv会計.Rows.Add(vntAddLine)
            End If
        Next
        Return decGrand

    End Function

#End Region


#Region "ヘッダ表示（標準設定）"

    ''' <summary>
    ''' Fills header slots 0 to 8 with the screen title, the values gstrName and gstrVER, and the
    ''' store, terminal and staff numbers from the ini settings, then redraws the header.
    ''' </summary>
    Private Sub subInit_HeadPanel()               'ヘッド表示(標準設定)

        With CntHP
            .mcntHP_Init()                      '中で全部クリア
            .mcntHP_NAME(0) = "売上会計 入力"
            .mcntHP_NAME(1) = gstrName
            .mcntHP_NAME(2) = gstrVER
            .mcntHP_NAME(3) = "店舗番号:"
            .mcntHP_NAME(4) = gintIni店舗.ToString
            .mcntHP_NAME(5) = "端末番号:"
            .mcntHP_NAME(6) = gintIni端末.ToString
            .mcntHP_NAME(7) = "担当者:"
            .mcntHP_NAME(8) = glngIni担当者.ToString
        End With

        CntHP.mcntHP_Disp()                       'ヘッダー設定切り替え（標準は日付表示固定　90-OFF)

    End Sub

#End Region

#Region "ファンクション初期表示"

    ''' <summary>
    ''' Sets the label, caption and colours of each function key in the panel. The tender keys F5 to
    ''' F10 are enabled only when tender codes 1 to 6 have a registered name, and use that name as
    ''' their caption. The enabled flags for keys 1 to 24 are then copied into blnFkeyUse.
    ''' </summary>
    Private Sub subInit_FuncPanel(ByRef blnFkeyUse() As Boolean)

        Dim intCnt As Integer

        With cntFP
            .mcntFP_Init()
            .mcntFPintF_FUNC(0) = True
            .mcntFPintF_FUNC(F終了) = True
            .mcntFPstrL_NAME(F終了) = "F1"
            .mcntFPstrB_NAME(F終了) = "戻る"
            .mcntFPcolBColor(F終了) = Color.LightCoral
            .mcntFPcolFColor(F終了) = Color.Black


            .mcntFPintF_FUNC(F中止) = True
            .mcntFPstrL_NAME(F中止) = "F3"
            .mcntFPstrB_NAME(F中止) = "中止"
            .mcntFPcolBColor(F中止) = Color.LightPink
            .mcntFPcolFColor(F中止) = Color.Red

            ' F4 has a blank caption and is switched off.
            .mcntFPintF_FUNC(4) = False
            .mcntFPstrL_NAME(4) = "F4"
            .mcntFPstrB_NAME(4) = ""
            .mcntFPcolBColor(4) = Color.LightGray
            .mcntFPcolFColor(4) = Color.Black
            Dim strTenderNM As String = fncGetNM_MyTable(gdtbTENDER, 1)
            If strTenderNM <> "未登録" Then
                .mcntFPintF_FUNC(F会計1) = True
                .mcntFPstrL_NAME(F会計1) = "F5"
                .mcntFPstrB_NAME(F会計1) = strTenderNM
                .mcntFPcolBColor(F会計1) = Color.LightGray
                .mcntFPcolFColor(F会計1) = Color.Black
            End If
            strTenderNM = fncGetNM_MyTable(gdtbTENDER, 2)
            If strTenderNM <> "未登録" Then
                .mcntFPintF_FUNC(F会計2) = True
                .mcntFPstrL_NAME(F会計2) = "F6"
                .mcntFPstrB_NAME(F会計2) = strTenderNM
                .mcntFPcolBColor(F会計2) = Color.LightGray
                .mcntFPcolFColor(F会計2) = Color.Black
            End If
            strTenderNM = fncGetNM_MyTable(gdtbTENDER, 3)
            If strTenderNM <> "未登録" Then
                .mcntFPintF_FUNC(F会計3) = True
                .mcntFPstrL_NAME(F会計3) = "F7"
                .mcntFPstrB_NAME(F会計3) = strTenderNM
                .mcntFPcolBColor(F会計3) = Color.LightGray
                .mcntFPcolFColor(F会計3) = Color.Black
            End If
            strTenderNM = fncGetNM_MyTable(gdtbTENDER, 4)
            If strTenderNM <> "未登録" Then
                .mcntFPintF_FUNC(F会計4) = True
                .mcntFPstrL_NAME(F会計4) = "F8"
                .mcntFPstrB_NAME(F会計4) = strTenderNM
                .mcntFPcolBColor(F会計4) = Color.LightGray
                .mcntFPcolFColor(F会計4) = Color.Black
            End If
            strTenderNM = fncGetNM_MyTable(gdtbTENDER, 5)
            If strTenderNM <> "未登録" Then
                .mcntFPintF_FUNC(F会計5) = True
                .mcntFPstrL_NAME(F会計5) = "F9"
                .mcntFPstrB_NAME(F会計5) = strTenderNM
                .mcntFPcolBColor(F会計5) = Color.LightGray
                .mcntFPcolFColor(F会計5) = Color.Black
            End If
            strTenderNM = fncGetNM_MyTable(gdtbTENDER, 6)
            If strTenderNM <> "未登録" Then
                .mcntFPintF_FUNC(F会計6) = True
                .mcntFPstrL_NAME(F会計6) = "F10"
                .mcntFPstrB_NAME(F会計6) = strTenderNM
                .mcntFPcolBColor(F会計6) = Color.LightGray
                .mcntFPcolFColor(F会計6) = Color.Black
            End If

            .mcntFPintF_FUNC(F免税) = True
            .mcntFPstrL_NAME(F免税) = "F11"
            .mcntFPstrB_NAME(F免税) = "免税"
            .mcntFPcolBColor(F免税) = Color.LightCyan
            .mcntFPcolFColor(F免税) = Color.Blue

            .mcntFPintF_FUNC(F実行) = True
            .mcntFPstrL_NAME(F実行) = "F12"
            .mcntFPstrB_NAME(F実行) = "実行"
            .mcntFPcolBColor(F実行) = Color.WhiteSmoke
            .mcntFPcolFColor(F実行) = Color.DarkGreen

            For intCnt = 1 To 24
                blnFkeyUse(intCnt) = .mcntFPintF_FUNC(intCnt)
            Next
        End With
    End Sub

#End Region

#Region "フォーム表示上" '---------------------------------------------------------------------------------<印刷レイアウト:フォーム上処理>
    Private Sub subSet_MrsPropaty()

    End Sub
#End Region

End Class
