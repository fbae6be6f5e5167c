''' <summary>
''' 試験用: プログラムを別スレッドで起動し (fnc初期処理 → frmH0501MZ)、その画面を操作する。
''' 操作は UI スレッドへ送り、終わるか、モーダルの画面 (メッセージボックスなど) が開くまで待つ。
''' </summary>
Public Class 画面操作
    Implements IDisposable

    ''' <summary>
    ''' This is the standard key-down window message. subキー sends it directly to a control's window
    ''' procedure.
    ''' </summary>
    Private Const WM_KEYDOWN As Integer = &H100

    ''' <summary>
    ''' Each instance has its own temporary slip file, which the program reads and writes. Dispose
    ''' deletes it.
    ''' </summary>
    Public ReadOnly strSlip As String = Path.GetTempFileName()
    Public frmMain As frmH0501MZ
    Private thd As Thread
    ''' <summary>
    ''' The event starts signalled, so a wait with no pending action ends at once. sub操作 replaces it
    ''' for each action.
    ''' </summary>
    Private evtDone As New ManualResetEvent(True)
    ''' <summary>
    ''' Holds the exception from a UI action. subWait rethrows it on the test thread.
    ''' </summary>
    Private exAct As Exception

    ''' <param name="strMode">新規・変更・削除</param>
    ''' <param name="strSlipText">伝票ファイルの内容 (省略時は例の伝票)</param>
    ''' <param name="subSet">INI 読み込み後に変える設定 (既定は実行確認なし、トラッキングプロモーションなし)</param>
    Public Sub New(ByVal strMode As String, Optional ByVal strSlipText As String = Nothing, Optional ByVal subSet As Action = Nothing)
        If strSlipText Is Nothing Then
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "example_slip.txt"), strSlip, True)
        Else
            File.WriteAllText(strSlip, strSlipText)
        End If
        Dim evtShown As New ManualResetEvent(False)
        Dim exUI As Exception = Nothing
        thd = New Thread(Sub()
                             Try
                                 ' If start-up fails, evtShown is never set, and the 20-second
                                 ' wait below fails the test.
                                 If Not fnc初期処理({strSlip, strMode}) Then Return
                                 ' The defaults are applied after the INI is read, and subSet runs
                                 ' after them, so a test can switch a setting back on.
                                 gblnIni実行chk = False
                                 gintTrackingPro = 0
                                 If subSet IsNot Nothing Then subSet()
                                 frmMain = New frmH0501MZ
                                 AddHandler frmMain.Shown, Sub() evtShown.Set()
                                 ' The message loop runs until the main window closes. The thread
                                 ' then ends, which sub終了待ち and Dispose rely on.
                                 Application.Run(frmMain)
                             Catch ex As Exception
                                 exUI = ex
                                 ' Setting the event here lets the constructor stop waiting at
                                 ' once and report the exception through Assert.Null.
                                 evtShown.Set()
                             End Try
                         End Sub)
        ' WinForms windows need a single-threaded apartment thread.
        thd.SetApartmentState(ApartmentState.STA)
        thd.Start()
        Assert.True(evtShown.WaitOne(20000))
        Assert.Null(exUI)
    End Sub

    ''' <summary>UI スレッドで実行して値を返す。</summary>
    Public Function fnc取得(Of T)(ByVal fnc As Func(Of T)) As T
        ' Invoke still works while a modal dialog is open, because the dialog's loop keeps pumping
        ' messages.
        Return CType(frmMain.Invoke(fnc), T)
    End Function

    ''' <summary>UI スレッドで実行し、終わるか、新しいモーダルの画面が開くまで待つ。</summary>
    Public Sub sub操作(ByVal subAct As Action)
        Dim intBase As Integer = fncモーダル数()
        Dim evt As New ManualResetEvent(False)
        evtDone = evt
        ' BeginInvoke is used instead of Invoke. If the action opens a modal dialog, Invoke would
        ' block until it closed, but the test must see the dialog and answer it.
        frmMain.BeginInvoke(New Action(Sub()
                                           Try
                                               subAct()
                                           Catch ex As Exception
                                               exAct = ex
                                           Finally
                                               evt.Set()
                                           End Try
                                       End Sub))
        Call subWait(intBase)
    End Sub

    ''' <summary>操作の終わりか、モーダルの画面が intBase より増えるまで待つ。</summary>
    Private Sub subWait(ByVal intBase As Integer)
        ' Polls every 20 ms until the action ends or a new modal dialog appears. There is no
        ' overall timeout.
        Do Until evtDone.WaitOne(20) OrElse fncモーダル数() > intBase
        Loop
        ' X から遅れて届くイベント (フォーカスなど) を処理させる。メイン画面が閉じた時は何もしない
        If Not thd.Join(50) Then
            Try
                frmMain.Invoke(New Action(Sub()
                                          End Sub))
            Catch ex As InvalidOperationException
            End Try
        End If
        If exAct IsNot Nothing Then
            Throw New Exception("UI スレッドの例外", exAct)
        End If
    End Sub

    ''' <summary>メイン画面が閉じてプログラムが終わるのを待つ。</summary>
    Public Sub sub終了待ち()
        Assert.True(thd.Join(10000))
    End Sub

    Private Function fncモーダル数() As Integer
        ' Dialogs whose DialogResult is already set are about to close and are not counted.
        Return fnc取得(Function() Application.OpenForms.Cast(Of Form)().Count(Function(frm) frm.Modal AndAlso frm.Visible AndAlso frm.DialogResult = DialogResult.None))
    End Function

    ''' <summary>ctl にフォーカスを移して str を入れ、Enter を押す。</summary>
    Public Sub sub入力(ByVal ctl As Control, ByVal str As String)
        sub操作(Sub()
                  ctl.Focus()
                  ctl.Text = str
              End Sub)
        Call subキー(ctl, Keys.Enter)
    End Sub

    ''' <summary>コントロールにキーを送る (KeyPreview のフォーム、コントロールの KeyDown の順)。</summary>
    Public Sub subキー(ByVal ctl As Control, ByVal key As Keys)
        sub操作(Sub()
                  ' wParam carries the key code. OnMessage runs the control's window procedure
                  ' directly, bypassing the message queue.
                  Dim msg As Message = Message.Create(ctl.Handle, WM_KEYDOWN, New IntPtr(key), IntPtr.Zero)
                  ctl.WindowTarget.OnMessage(msg)
              End Sub)
    End Sub

    ''' <summary>ファンクションキーを押す (開いている会計画面、無い時はメイン画面のフォーカスのあるコントロールへ)。</summary>
    Public Sub subF(ByVal intKey As Integer)
        ' Keys F1 to F12 are consecutive values, so F1 + intKey − 1 gives F(intKey). Keys go to
        ' the focused control, or to the form when nothing has focus.
        Dim frm As Form = If(CType(fnc画面(Of frmH0501MZ_会計)(), Form), frmMain)
        Call subキー(fnc取得(Function() If(frm.ActiveControl, frm)), Keys.F1 + intKey - 1)
    End Sub

    ''' <summary>メイン画面の F12 で会計画面を開く。</summary>
    Public Function fnc会計画面() As frmH0501MZ_会計
        Call subF(12)
        ' subF returns once the payment screen opens as a new modal, so it can be looked up
        ' immediately.
        Return fnc画面(Of frmH0501MZ_会計)()
    End Function

    ''' <summary>開いている画面 T (無い時は Nothing)。</summary>
    Public Function fnc画面(Of T As Form)() As T
        ' LastOrDefault returns the most recently opened window of type T.
        Return fnc取得(Function() Application.OpenForms.OfType(Of T)().LastOrDefault())
    End Function

    ''' <summary>開いているメッセージボックスの文を返し、res で閉じて操作の続きを待つ。無い時は Nothing。</summary>
    Public Function fncメッセージ(Optional ByVal res As DialogResult = DialogResult.OK) As String
        ' The box is about to close, so the baseline is one below the current count. For example,
        ' with the payment screen and a box open the count is 2 and the baseline is 1; if another
        ' box opens afterwards, the count of 2 exceeds 1 and the wait ends.
        Dim intBase As Integer = fncモーダル数() - 1
        Dim strMsg As String = fnc取得(Function()
                                         ' MessageBoxForm and its msgbox_text field are private
                                         ' members of Mono's message box, read by reflection.
                                         Dim mb As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(frm) frm.GetType().Name = "MessageBoxForm")
                                         If mb Is Nothing Then Return Nothing
                                         mb.DialogResult = res
                                         Return CStr(mb.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(mb))
                                     End Function)
        If strMsg IsNot Nothing Then
            Call subWait(intBase)
        End If
        Return strMsg
    End Function

    ''' <summary>開いている画面を上から閉じ、メイン画面を閉じる。</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Each pass cancels the topmost open modal, or closes the main window when none is left,
        ' then waits 200 ms. This repeats until the UI thread ends.
        Do While thd.IsAlive
            frmMain.BeginInvoke(New Action(Sub()
                                               Dim frmTop As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(frm) frm.Modal AndAlso frm.DialogResult = DialogResult.None)
                                               If frmTop Is Nothing Then
                                                   frmMain.Close()
                                               Else
                                                   frmTop.DialogResult = DialogResult.Cancel
                                               End If
                                           End Sub))
            thd.Join(200)
        Loop
        File.Delete(strSlip)
    End Sub

End Class
