' Stand-in for the maker's function key panel library cntFkeyPanel86, which can't be had: a message
' line and one key a button for F1 to F12. Only usable keys (mcntFPintF_FUNC) raise cntFkey_Down.
Namespace cntFkeyPanel86
    Public Class cntFkeyPanel86
        Inherits UserControl

        Public mcntFPintF_FUNC(24) As Boolean
        Public mcntFPstrL_NAME(24) As String
        Public mcntFPstrB_NAME(24) As String
        Public mcntFPcolBColor(24) As Color
        Public mcntFPcolFColor(24) As Color
        Public mcntFPstrMsg As String = ""

        Public Event cntFkey_Down(ByVal e As Integer)

        Private lblMsg As New Label
        Private btnKey(12) As Button

        Public Sub New()
            Me.Size = New Size(796, 100)
            lblMsg.SetBounds(0, 0, 790, 28)
            lblMsg.BorderStyle = BorderStyle.Fixed3D
            lblMsg.TextAlign = ContentAlignment.MiddleLeft
            Me.Controls.Add(lblMsg)
            For intKey As Integer = 1 To 12
                btnKey(intKey) = New Button With {.Tag = intKey}
                btnKey(intKey).SetBounds((intKey - 1) * 64 + ((intKey - 1) \ 4) * 12, 32, 62, 64)
                AddHandler btnKey(intKey).Click, Sub(sender As Object, e As EventArgs) cntFkey_Down_Chk(CInt(CType(sender, Button).Tag))
                Me.Controls.Add(btnKey(intKey))
            Next
            mcntFP_Init()
        End Sub

        ''' <summary>全部クリア</summary>
        Public Sub mcntFP_Init()
            Array.Clear(mcntFPintF_FUNC, 0, mcntFPintF_FUNC.Length)
            Array.Clear(mcntFPstrL_NAME, 0, mcntFPstrL_NAME.Length)
            Array.Clear(mcntFPstrB_NAME, 0, mcntFPstrB_NAME.Length)
            Array.Clear(mcntFPcolBColor, 0, mcntFPcolBColor.Length)
            Array.Clear(mcntFPcolFColor, 0, mcntFPcolFColor.Length)
            mcntFPstrMsg = ""
        End Sub

        ''' <summary>1: キーの再表示、5: メッセージ表示</summary>
        Public Sub cntsubFP_Disp(ByVal intMode As Integer)
            Select Case intMode
                Case 1
                    For intKey As Integer = 1 To 12
                        btnKey(intKey).Text = mcntFPstrL_NAME(intKey) & vbCrLf & mcntFPstrB_NAME(intKey)
                        btnKey(intKey).BackColor = If(mcntFPcolBColor(intKey).IsEmpty, SystemColors.Control, mcntFPcolBColor(intKey))
                        btnKey(intKey).ForeColor = If(mcntFPcolFColor(intKey).IsEmpty, SystemColors.ControlText, mcntFPcolFColor(intKey))
                        btnKey(intKey).Enabled = mcntFPintF_FUNC(intKey)
                    Next
                Case 5
                    lblMsg.Text = mcntFPstrMsg
            End Select
        End Sub

        Public Sub cntFkey_Down_Chk(ByVal intKey As Integer)
            If mcntFPintF_FUNC(intKey) Then
                RaiseEvent cntFkey_Down(intKey)
            End If
        End Sub

        Public Sub cntsubFP_Focus(ByVal intKey As Integer)
            btnKey(intKey).Focus()
        End Sub

    End Class
End Namespace
