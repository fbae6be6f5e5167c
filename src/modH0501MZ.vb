''' <summary>
''' 起動 (Sub Main)、共通変数、INI とコード表の読み込み、共通関数
''' </summary>
Public Module modH0501MZ

#Region " 処理モード・画面色 "
    ''' <summary>
    ''' fnc初期処理 checks the second argument with Enum.IsDefined on a string, so it must match one of
    ''' these names exactly; "1" is refused.
    ''' </summary>
    Public Enum 処理Mode
        新規 = 1
        変更 = 2
        削除 = 3
    End Enum

    Public genmMode As 処理Mode = 処理Mode.新規
    Public gcolB新規 As Color = Color.FromArgb(224, 255, 224)
    Public gcolB変更 As Color = Color.FromArgb(255, 255, 192)
    Public gcolB削除 As Color = Color.FromArgb(255, 224, 224)
#End Region

#Region " 伝票・会計 "
    ''' <summary>
    ''' Created and filled by fnc初期処理 before the main screen opens; the forms read and write it
    ''' directly.
    ''' </summary>
    Public gobjURTZ As clsURTZ.ClsURTZ

    ''' <summary>会計の合計行 (添字 2 から)</summary>
    Public gudtGoukei() As clsURTZ.ClsURTZ.Data_T

    ''' <summary>小計値引の入力区分 (1:値引額、2:割引率)</summary>
    Public gint小計値引区分 As Integer

    ''' <summary>
    ''' One tender entry handed to subAdd売上合計; the credit fields only matter when the tender kind is
    ''' 2.
    ''' </summary>
    Public Structure T_取引行
        Public dec取引金額 As Decimal
        Public intCredit区分 As Integer
        Public intCredit回数 As Integer
    End Structure
#End Region

#Region " INI 設定・コード表 "
    Public gstrName As String = ""
    Public gstrVER As String = ""
    Public gintIni店舗 As Integer
    Public gintIni端末 As Integer
    Public glngIni担当者 As Long
    Public gblnIni実行chk As Boolean
    Public gint端数処理 As Integer
    Public gint値引端数処理 As Integer
    Public gintTrackingPro As Integer
    Public gintTrackingProCD As Integer
    Public TaxfreeIppanFrom As Decimal
    Public TaxfreeIppanTo As Decimal
    Public TaxfreeSyoumouFrom As Decimal
    Public TaxfreeSyoumouTo As Decimal

    ''' <summary>コード表 (列 CD, NM。INI の並び順)</summary>
    Public gdtbTENDER As DataTable
    Public gdtbCREDIT As DataTable
    Public gdtbKAISUU As DataTable
    Public gdtbTrackingPro As DataTable
#End Region

#Region " 起動 "
    Public Sub Main()
        ' Skip(1) drops the program path, leaving the slip file and then the mode. No window opens
        ' when setup returns False.
        If fnc初期処理(Environment.GetCommandLineArgs().Skip(1).ToArray()) Then
            Application.EnableVisualStyles()
            Application.Run(New frmH0501MZ)
        End If
    End Sub

    ''' <summary>
    ''' 引数 &lt;伝票ファイル&gt; [新規|変更|削除]。INI とコード表、伝票を読み込む。
    ''' </summary>
    ''' <returns>True:起動OK.False:メッセージを出して終了</returns>
    Public Function fnc初期処理(ByVal strArgs() As String) As Boolean
        ' A missing INI file, section or key, or a value CInt cannot convert, throws here instead
        ' of returning False.
        Call subReadIni(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "H0501MZ.ini"))
        gstrVER = "Ver." & GetType(modH0501MZ).Assembly.GetName().Version.ToString(3)

        genmMode = 処理Mode.新規
        ' With only the file argument the mode stays 新規; arguments after the mode are ignored.
        If strArgs.Length > 1 Then
            If Not [Enum].IsDefined(GetType(処理Mode), strArgs(1)) Then
                MessageBox.Show("処理区分は 新規・変更・削除 のどれかです。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            genmMode = [Enum].Parse(GetType(処理Mode), strArgs(1))
        End If

        gobjURTZ = New clsURTZ.ClsURTZ
        ' OrElse checks the count first, so strArgs(0) is never read from an empty array.
        If strArgs.Length = 0 OrElse Not gobjURTZ.fncRead(strArgs(0)) Then
            MessageBox.Show("伝票ファイルがありません。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        ' 新規は保存済みの値引区分・トラッキングプロモーションを引き継がない
        gint小計値引区分 = If(genmMode = 処理Mode.新規, 0, gobjURTZ.mint小計値引区分)
        gintTrackingProCD = If(genmMode = 処理Mode.新規, 0, gobjURTZ.mintTrackingProCD)
        Return True
    End Function

    ''' <summary>
    ''' [H0501MZ] は設定、[TENDER] [CREDIT] [KAISUU] [TRACKINGPRO] は コード=名称 の行。
    ''' </summary>
    Private Sub subReadIni(ByVal strFile As String)
        ' Every [section] line starts a new CD/NM table, [H0501MZ] included. A repeated header
        ' replaces the earlier table and its rows.
        Dim dicSet As New Dictionary(Of String, String)
        Dim dicTable As New Dictionary(Of String, DataTable)
        Dim strSection As String = ""

        For Each strLine As String In File.ReadAllLines(strFile, Text.Encoding.UTF8)
            strLine = strLine.Trim()
            If strLine.StartsWith("[") Then
                strSection = strLine.Trim("["c, "]"c)
                dicTable(strSection) = New DataTable
                dicTable(strSection).Columns.Add("CD", GetType(Integer))
                dicTable(strSection).Columns.Add("NM", GetType(String))
            ElseIf strLine.Contains("=") AndAlso Not strLine.StartsWith(";") Then
                Dim strKey As String = strLine.Substring(0, strLine.IndexOf("=")).Trim()
                Dim strValue As String = strLine.Substring(strLine.IndexOf("=") + 1).Trim()
                If strSection = "H0501MZ" Then
                    dicSet(strKey) = strValue
                Else
                    ' Table keys must be integers or CInt throws. A key line before any section
                    ' header finds no table and also throws. Duplicate codes stay as separate
                    ' rows.
                    dicTable(strSection).Rows.Add(CInt(strKey), strValue)
                End If
            End If
        Next

        gstrName = dicSet("名称")
        gintIni店舗 = CInt(dicSet("店舗"))
        gintIni端末 = CInt(dicSet("端末"))
        glngIni担当者 = CLng(dicSet("担当者"))
        ' Only the exact value 1 turns the check on; 0, empty or "true" all give False.
        gblnIni実行chk = (dicSet("実行chk") = "1")
        gint端数処理 = CInt(dicSet("端数処理"))
        gint値引端数処理 = CInt(dicSet("値引端数処理"))
        gintTrackingPro = CInt(dicSet("TrackingPro"))
        TaxfreeIppanFrom = CDec(dicSet("TaxfreeIppanFrom"))
        TaxfreeIppanTo = CDec(dicSet("TaxfreeIppanTo"))
        TaxfreeSyoumouFrom = CDec(dicSet("TaxfreeSyoumouFrom"))
        TaxfreeSyoumouTo = CDec(dicSet("TaxfreeSyoumouTo"))

        gdtbTENDER = dicTable("TENDER")
        gdtbCREDIT = dicTable("CREDIT")
        gdtbKAISUU = dicTable("KAISUU")
        gdtbTrackingPro = dicTable("TRACKINGPRO")
    End Sub
#End Region

#Region " 共通関数 "
    ''' <summary>コード表からコードの名称を返す。無い時は "未登録"。</summary>
    Public Function fncGetNM_MyTable(ByVal dtb As DataTable, ByVal intCD As Integer) As String
        ' Linear scan; with duplicate codes the first row's name wins.
        For Each row As DataRow In dtb.Rows
            If CInt(row.Item("CD")) = intCD Then
                Return row.Item("NM").ToString()
            End If
        Next
        Return "未登録"
    End Function

    ''' <summary>"1,234" などの文字列を Integer にする。数値でない時は 0。</summary>
    Public Function fncCheck_CInt(ByVal strValue As String) As Integer
        Dim intValue As Integer
        ' NumberStyles.Number under the current culture accepts a sign, thousands separators and a
        ' zero fraction, so "1,234" gives 1234. A failed parse leaves intValue at 0.
        Integer.TryParse(strValue, Globalization.NumberStyles.Number, Nothing, intValue)
        Return intValue
    End Function

    ''' <summary>Nothing、DBNull、空文字は 0、それ以外はその値。</summary>
    Public Function fncCheckNothing(ByVal objValue As Object) As Object
        ' OrElse keeps ToString off Nothing. The 0 returned is an Integer, whatever type the input
        ' was.
        If objValue Is Nothing OrElse IsDBNull(objValue) OrElse objValue.ToString() = "" Then
            Return 0
        End If
        Return objValue
    End Function

    ''' <summary>コンボに会計種別を表の並び順で入れる (SelectedIndex が行の添字)。</summary>
    Public Sub subMF_Index_Get_Tender(ByVal cbo As ComboBox)
        Call subMF_Index_Get(cbo, gdtbTENDER)
    End Sub

    Public Sub subMF_Index_Get_Credit(ByVal cbo As ComboBox)
        Call subMF_Index_Get(cbo, gdtbCREDIT)
    End Sub

    Public Sub subMF_Index_Get_支払回数(ByVal cbo As ComboBox)
        Call subMF_Index_Get(cbo, gdtbKAISUU)
    End Sub

    Private Sub subMF_Index_Get(ByVal cbo As ComboBox, ByVal dtb As DataTable)
        ' The list is cleared first, so calling again does not duplicate items. Each item reads
        ' "CD:NM", so code 3 with name X gives "3:X".
        cbo.Items.Clear()
        For Each row As DataRow In dtb.Rows
            cbo.Items.Add(row.Item("CD").ToString() & ":" & row.Item("NM").ToString())
        Next
    End Sub

    ''' <summary>
    ''' 会計行を gudtGoukei (添字 2 から) に集計する。同じ会計種別 (クレジットは会社と回数も同じ)
    ''' の行に加算し、無ければ行を追加する。
    ''' </summary>
    Public Sub subAdd売上合計(ByVal intDKUBN As Integer, ByVal Tr As T_取引行)
        ' Indexes 0 and 1 are never used, and gudtGoukei must already exist, since UBound of
        ' Nothing throws.
        For i As Integer = 2 To UBound(gudtGoukei)
            ' Kind 2 (credit) merges only with the same company and count; other kinds merge on
            ' kind alone. Two credit entries of 1,000 each, both company 3 with 1 payment, make
            ' one 2,000 line. With 1 and 2 payments they stay two lines.
            If gudtGoukei(i).intDKUBN = intDKUBN _
                    AndAlso (intDKUBN <> 2 OrElse (gudtGoukei(i).DecDATA3 = Tr.intCredit区分 AndAlso gudtGoukei(i).DecDATA4 = Tr.intCredit回数)) Then
                gudtGoukei(i).DecDATA1 += Tr.dec取引金額
                Exit Sub
            End If
        Next
        ' Length is the next free index. With upper bound 3 the length is 4, ReDim Preserve grows
        ' the array to upper bound 4, and the new line goes there.
        Dim intNew As Integer = gudtGoukei.Length
        ReDim Preserve gudtGoukei(intNew)
        gudtGoukei(intNew).intDKUBN = intDKUBN
        gudtGoukei(intNew).DecDATA1 = Tr.dec取引金額
        gudtGoukei(intNew).DecDATA3 = Tr.intCredit区分
        gudtGoukei(intNew).DecDATA4 = Tr.intCredit回数
    End Sub
#End Region

End Module
