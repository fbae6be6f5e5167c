' Stand-in for the maker's header panel library cntHaedPanel86, which can't be had: the title
' (mcntHP_NAME(0)), the other names in a line, and today's date.
Namespace cntHaedPanel86
    Public Class cntHeadPanel86
        Inherits UserControl

        Public mcntHP_NAME(9) As String

        Private lblTitle As New Label
        Private lblName As New Label
        Private lblDate As New Label

        Public Sub New()
            Me.Size = New Size(804, 80)
            lblTitle.SetBounds(4, 4, 560, 36)
            lblTitle.Font = New Font(Me.Font.FontFamily, 18.0!, FontStyle.Bold)
            lblDate.SetBounds(600, 4, 196, 36)
            lblDate.TextAlign = ContentAlignment.MiddleRight
            lblName.SetBounds(4, 44, 792, 30)
            lblName.BorderStyle = BorderStyle.Fixed3D
            lblName.TextAlign = ContentAlignment.MiddleLeft
            Me.Controls.AddRange(New Control() {lblTitle, lblDate, lblName})
        End Sub

        Public Sub mcntHP_Init()
            Array.Clear(mcntHP_NAME, 0, mcntHP_NAME.Length)
        End Sub

        Public Sub mcntHP_Disp()
            lblTitle.Text = mcntHP_NAME(0)
            lblName.Text = String.Join(" ", mcntHP_NAME, 1, mcntHP_NAME.Length - 1)
            lblDate.Text = Today.ToString("yyyy/MM/dd")
        End Sub

    End Class
End Namespace
