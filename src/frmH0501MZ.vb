''' <summary>
''' 売上伝票のメイン画面。伝票の明細を表示し、F12 で会計画面を開いて伝票を登録する。
''' </summary>
Public Class frmH0501MZ

#Region " Fukeyのメッセージ設定 "
    ''' <summary> 終了</summary>
    Const F終了 As Integer = 1

    ''' <summary> 会計</summary>
    Const F会計 As Integer = 12
#End Region

#Region " Fromイベント "
    ''' <summary>
    ''' Sets up the header and function-key panels first, then adds one grid row per slip line in
    ''' the order quantity, price without tax, price with tax, discount, rate with a percent sign,
    ''' tax class and tax-free class. Amounts use "#,0", so 1234 shows as 1,234.
    ''' </summary>
    Private Sub frmH0501MZ_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Call subInit_HeadPanel()
        Call subInit_FuncPanel()

        For Each udtM As clsURTZ.ClsURTZ.Data_M In gobjURTZ.mudtM
            dgv明細.Rows.Add(udtM.decKOSU, udtM.decURKEN.ToString("#,0"), udtM.decURKES.ToString("#,0"), udtM.decNEBK.ToString("#,0"),
                             udtM.decTAXRATE & "%", udtM.intTAXKUBN, udtM.intMENKUBN)
        Next
    End Sub

    Private Sub frmH0501MZ_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode >= Keys.F1 AndAlso e.KeyCode <= Keys.F24 Then
            ' F1 to F24 become 1 to 24 (F12 gives 12) and go to the panel, whose cntFkey_Down
            ' event is handled by CntFP_cntFkey_Down.
            cntFP.cntFkey_Down_Chk(e.KeyCode - Keys.F1 + 1)
        End If
    End Sub

    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles cntFP.cntFkey_Down
        ' Only 1 (F終了) and 12 (F会計) do anything; any other key number falls through.
        Select Case e
            Case F終了
                Me.Close()
            Case F会計
                Call sub会計()
        End Select
    End Sub
#End Region

#Region " ロジック部 "
    ''' <summary>
    ''' 伝票の明細から Total を作って会計画面を開き、実行 (Yes) で戻ったら登録して閉じる。
    ''' </summary>
    Private Sub sub会計()
        ' A fresh Total is built from every slip line on each F12, so pressing F12 again after
        ' cancelling starts over.
        Dim objTotal As New Total(gobjURTZ.mint伝票日付)
        For Each udtM As clsURTZ.ClsURTZ.Data_M In gobjURTZ.mudtM
            objTotal.Add(udtM)
        Next

        Dim frm As New frmH0501MZ_会計(Me)
        ' New slips start with no subtotal discount; change and delete reuse the discount read
        ' from the slip file.
        frm.mdec小計値引 = If(genmMode = 処理Mode.新規, 0, gobjURTZ.mdec小計値引)
        ' Calc must follow all Add calls and come before Urkei and Total are read.
        objTotal.Calc(frm.mdec小計値引)
        frm.mdec売価計 = objTotal.Urkei
        frm.mdec伝票合計 = objTotal.Total
        frm.Total = objTotal

        ' Only Yes registers the slip and closes this screen; any other result leaves it open.
        If frm.ShowDialog(Me) = DialogResult.Yes Then
            Call sub登録(frm)
            Me.Close()
        End If
    End Sub

    ''' <summary>新規・変更は会計の合計行と値引を伝票に書き込み、削除は伝票を削除する。</summary>
    Private Sub sub登録(ByVal frm As frmH0501MZ_会計)
        ' For 新規 and 変更 the tender lines gathered in gudtGoukei (from index 2) become the slip's
        ' account lines. Setting mintT_Raed_Max to its upper bound makes subWrite write each of
        ' them. The array reference is assigned, not a copy.
        Select Case genmMode
            Case 処理Mode.新規, 処理Mode.変更
                With gobjURTZ
                    .mudtT = gudtGoukei
                    .mintT_Raed_Max = UBound(gudtGoukei)
                    .mdec小計値引 = frm.mdec小計値引
                    .mint小計値引区分 = gint小計値引区分
                    .mdec伝票合計 = frm.mdec伝票合計
                    .mintTrackingProCD = gintTrackingProCD
                    .subWrite()
                End With
            Case 処理Mode.削除
                gobjURTZ.subDelete()
        End Select
    End Sub
#End Region

#Region "ヘッダ・ファンクション表示"
    Private Sub subInit_HeadPanel()
        With CntHP
            .mcntHP_Init()
            .mcntHP_NAME(0) = "売上伝票"
            .mcntHP_NAME(1) = gstrName
            .mcntHP_NAME(2) = gstrVER
            .mcntHP_NAME(3) = "店舗番号:"
            .mcntHP_NAME(4) = gintIni店舗.ToString
            .mcntHP_NAME(5) = "端末番号:"
            .mcntHP_NAME(6) = gintIni端末.ToString
            .mcntHP_NAME(7) = "担当者:"
            .mcntHP_NAME(8) = glngIni担当者.ToString
            .mcntHP_NAME(9) = genmMode.ToString
            .mcntHP_Disp()
        End With
    End Sub

    Private Sub subInit_FuncPanel()
        With cntFP
            .mcntFP_Init()
            .mcntFPintF_FUNC(F終了) = True
            .mcntFPstrL_NAME(F終了) = "F1"
            .mcntFPstrB_NAME(F終了) = "終了"
            .mcntFPcolBColor(F終了) = Color.LightCoral
            .mcntFPcolFColor(F終了) = Color.Black

            .mcntFPintF_FUNC(F会計) = True
            .mcntFPstrL_NAME(F会計) = "F12"
            .mcntFPstrB_NAME(F会計) = "会計"
            .mcntFPcolBColor(F会計) = Color.WhiteSmoke
            .mcntFPcolFColor(F会計) = Color.DarkGreen
            .cntsubFP_Disp(1)
        End With
    End Sub
#End Region

End Class
