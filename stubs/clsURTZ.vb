' Stand-in for the maker's slip library clsURTZ (売上伝票), whose slip tables can't be had. It keeps
' one slip in one plain-text file (UTF-8, one record a line, fields split by commas; see README.md):
'   H,伝票日付,小計値引,小計値引区分,伝票合計,トラッキングプロモーションCD
'   M,数量,売価(税抜),売価(税込),値引(税抜),値引(税込),税率,税区分,免税区分
'   T,会計区分,金額,クレジット会社,回数

Namespace clsURTZ
    Public Class ClsURTZ

        ''' <summary>明細行</summary>
        Public Structure Data_M
            Public decKOSU As Decimal
            Public decURKEN As Decimal
            Public decURKES As Decimal
            Public decNEBK As Decimal
            Public decNEBKS As Decimal
            Public decTAXRATE As Decimal
            Public intTAXKUBN As Integer
            Public intMENKUBN As Integer
        End Structure

        ''' <summary>会計行 (DecDATA1 金額, DecDATA3 クレジット会社, DecDATA4 回数)</summary>
        Public Structure Data_T
            Public intDKUBN As Integer
            Public DecDATA1 As Decimal
            Public DecDATA3 As Decimal
            Public DecDATA4 As Decimal
        End Structure

        Public mstrFile As String
        Public mint伝票日付 As Integer
        Public mdec小計値引 As Decimal
        Public mint小計値引区分 As Integer
        Public mdec伝票合計 As Decimal
        Public mintTrackingProCD As Integer
        Public mudtM As New List(Of Data_M)
        ''' <summary>会計行は添字 2 から mintT_Raed_Max まで</summary>
        Public mudtT() As Data_T = New Data_T(1) {}
        Public mintT_Raed_Max As Integer = 1

        ''' <summary>伝票ファイルを読み込む。ファイルが無い時は False。</summary>
        Public Function fncRead(ByVal strFile As String) As Boolean
            mstrFile = strFile
            If Not File.Exists(strFile) Then
                Return False
            End If
            mudtM.Clear()
            mudtT = New Data_T(1) {}
            For Each strLine As String In File.ReadAllLines(strFile, Text.Encoding.UTF8)
                Dim strF() As String = strLine.Split(","c)
                Select Case strF(0)
                    Case "H"
                        mint伝票日付 = CInt(strF(1))
                        mdec小計値引 = fncDec(strF(2))
                        mint小計値引区分 = CInt(strF(3))
                        mdec伝票合計 = fncDec(strF(4))
                        mintTrackingProCD = CInt(strF(5))
                    Case "M"
                        Dim udtM As Data_M
                        udtM.decKOSU = fncDec(strF(1))
                        udtM.decURKEN = fncDec(strF(2))
                        udtM.decURKES = fncDec(strF(3))
                        udtM.decNEBK = fncDec(strF(4))
                        udtM.decNEBKS = fncDec(strF(5))
                        udtM.decTAXRATE = fncDec(strF(6))
                        udtM.intTAXKUBN = CInt(strF(7))
                        udtM.intMENKUBN = CInt(strF(8))
                        mudtM.Add(udtM)
                    Case "T"
                        ReDim Preserve mudtT(mudtT.Length)
                        mudtT(mudtT.Length - 1).intDKUBN = CInt(strF(1))
                        mudtT(mudtT.Length - 1).DecDATA1 = fncDec(strF(2))
                        mudtT(mudtT.Length - 1).DecDATA3 = fncDec(strF(3))
                        mudtT(mudtT.Length - 1).DecDATA4 = fncDec(strF(4))
                End Select
            Next
            mintT_Raed_Max = mudtT.Length - 1
            Return True
        End Function

        ''' <summary>伝票ファイルへ書き込む (会計行は添字 2 から mintT_Raed_Max まで)。</summary>
        Public Sub subWrite()
            Dim lst As New List(Of String)
            lst.Add(String.Join(",", "H", mint伝票日付, fncStr(mdec小計値引), mint小計値引区分, fncStr(mdec伝票合計), mintTrackingProCD))
            For Each udtM As Data_M In mudtM
                lst.Add(String.Join(",", "M", fncStr(udtM.decKOSU), fncStr(udtM.decURKEN), fncStr(udtM.decURKES), fncStr(udtM.decNEBK),
                                    fncStr(udtM.decNEBKS), fncStr(udtM.decTAXRATE), udtM.intTAXKUBN, udtM.intMENKUBN))
            Next
            For i As Integer = 2 To mintT_Raed_Max
                lst.Add(String.Join(",", "T", mudtT(i).intDKUBN, fncStr(mudtT(i).DecDATA1), fncStr(mudtT(i).DecDATA3), fncStr(mudtT(i).DecDATA4)))
            Next
            File.WriteAllLines(mstrFile, lst, New Text.UTF8Encoding(False))
        End Sub

        ''' <summary>伝票ファイルを削除する。</summary>
        Public Sub subDelete()
            File.Delete(mstrFile)
        End Sub

        Private Function fncDec(ByVal str As String) As Decimal
            Return Decimal.Parse(str, Globalization.CultureInfo.InvariantCulture)
        End Function

        Private Function fncStr(ByVal dec As Decimal) As String
            Return dec.ToString(Globalization.CultureInfo.InvariantCulture)
        End Function

    End Class
End Namespace
