' Stand-in for the maker's input control library NnsTextBox, which can't be had: a TextBox with the
' Nns* properties that the forms set. Digits-only input, select-all on entering, Enter to the next
' control, and the default, range check and format on leaving work; the other properties are held.
Namespace NnsTextBox
    Public Class NnsTextBox
        Inherits TextBox

        Public Enum CHAR_MODE
            HANSU = 1
        End Enum

        Public Enum USE_MODE
            HANNUM_OK = 1
            HANNUM_NG = 2
        End Enum

        Public Property NnsCharMode As CHAR_MODE
        Public Property NnsDecimal As Integer
        Public Property NnsDefault As String = ""
        Public Property NnsErrValue As Boolean
        Public Property NnsExitCheck As Boolean
        Public Property NnsFormat As String = ""
        Public Property NnsMaxByte As Integer
        Public Property NnsMaxValue As Decimal
        Public Property NnsMinValue As Decimal
        Public Property NnsMode As USE_MODE
        Public Property NnsMsg As String = ""
        Public Property NnsNextFocus As Boolean
        Public Property NnsOnlyChar As String = ""
        Public Property NnsSelAll As Boolean
        Public Property Nnsﾏｲﾅｽ As Boolean

        ''' <summary>HANSU: 数字のみ (Nnsﾏｲﾅｽ でマイナス、NnsDecimal > 0 で小数点も可)</summary>
        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            If NnsCharMode = CHAR_MODE.HANSU AndAlso Not Char.IsControl(e.KeyChar) _
                    AndAlso Not (e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c) _
                    AndAlso Not (e.KeyChar = "-"c AndAlso Nnsﾏｲﾅｽ) _
                    AndAlso Not (e.KeyChar = "."c AndAlso NnsDecimal > 0) Then
                e.Handled = True
            End If
            MyBase.OnKeyPress(e)
        End Sub

        Protected Overrides Sub OnEnter(ByVal e As EventArgs)
            MyBase.OnEnter(e)
            If NnsSelAll Then
                Me.SelectAll()
            End If
        End Sub

        ''' <summary>Enter で検証済みの時は、フォーカスが離れる時に検証しない</summary>
        Private mblnChecked As Boolean

        ''' <summary>
        ''' 検証しない時: Enter で検証済み、またはフォームが DialogResult を決めて閉じるところ (Mono はこの時
        ''' 全部のコントロールを検証するが、Windows では検証しない)。
        ''' </summary>
        Private Function fnc検証しない() As Boolean
            Return mblnChecked OrElse (Me.FindForm() IsNot Nothing AndAlso Me.FindForm().DialogResult <> DialogResult.None)
        End Function

        ''' <summary>
        ''' Enter で次のコントロールへ (フォームの KeyDown が Handled にしなかった時だけ)。Windows と同じく
        ''' 次のコントロールに入る前にこのコントロールを検証し (Mono は次のコントロールを先に ActiveControl
        ''' にする)、フォームの Validated がフォーカスを移した時はそこに留める。
        ''' </summary>
        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.KeyCode = Keys.Enter AndAlso NnsNextFocus AndAlso Not e.Handled Then
                e.Handled = True
                Dim ce As New System.ComponentModel.CancelEventArgs
                OnValidating(ce)
                If ce.Cancel Then
                    Return
                End If
                mblnChecked = True
                Try
                    subValidated(EventArgs.Empty)
                    If Me.Focused Then
                        Me.FindForm().SelectNextControl(Me, True, True, True, True)
                    End If
                Finally
                    mblnChecked = False
                End Try
            End If
        End Sub

        ''' <summary>NnsExitCheck: 空なら NnsDefault、範囲外なら NnsMsg を出してフォーカスを留める</summary>
        Protected Overrides Sub OnValidating(ByVal e As System.ComponentModel.CancelEventArgs)
            If fnc検証しない() Then
                Return
            End If
            If NnsExitCheck Then
                If Me.Text = "" Then
                    Me.Text = NnsDefault
                End If
                Dim decValue As Decimal
                If Decimal.TryParse(Me.Text, decValue) AndAlso (decValue < NnsMinValue OrElse NnsMaxValue < decValue) Then
                    MessageBox.Show(NnsMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    e.Cancel = True
                    Return
                End If
            End If
            MyBase.OnValidating(e)
        End Sub

        Protected Overrides Sub OnValidated(ByVal e As EventArgs)
            If Not fnc検証しない() Then
                subValidated(e)
            End If
        End Sub

        ''' <summary>NnsFormat で書式を整えてから Validated を出す</summary>
        Private Sub subValidated(ByVal e As EventArgs)
            Dim decValue As Decimal
            If NnsFormat <> "" AndAlso Decimal.TryParse(Me.Text, decValue) Then
                Me.Text = decValue.ToString(NnsFormat)
            End If
            MyBase.OnValidated(e)
        End Sub

    End Class
End Namespace
