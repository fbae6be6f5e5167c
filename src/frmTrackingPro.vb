''' <summary>
''' トラッキングプロモーションの選択。選んだコードを gintTrackingProCD に入れる (選ばずに閉じた時は 0)。
''' </summary>
Public Class frmTrackingPro

    Public Sub New()
        InitializeComponent()
        ' SelectedValue gives the CD column of gdtbTrackingPro, while the list shows NM.
        lstTrackingPro.DisplayMember = "NM"
        lstTrackingPro.ValueMember = "CD"
        lstTrackingPro.DataSource = gdtbTrackingPro
    End Sub

    Private Sub frmTrackingPro_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        gintTrackingProCD = 0
    End Sub

    ''' <summary>
    ''' The button and a double-click both land here; with nothing selected the code stays 0, but
    ''' the dialog still returns OK.
    ''' </summary>
    Private Sub btn選択_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn選択.Click, lstTrackingPro.DoubleClick
        If lstTrackingPro.SelectedValue IsNot Nothing Then
            gintTrackingProCD = CInt(lstTrackingPro.SelectedValue)
        End If
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
