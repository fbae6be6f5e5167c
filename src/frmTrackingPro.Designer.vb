<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTrackingPro
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lstTrackingPro = New System.Windows.Forms.ListBox()
        Me.btn選択 = New System.Windows.Forms.Button()
        Me.btn取消 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lstTrackingPro
        '
        Me.lstTrackingPro.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstTrackingPro.ItemHeight = 16
        Me.lstTrackingPro.Location = New System.Drawing.Point(8, 8)
        Me.lstTrackingPro.Name = "lstTrackingPro"
        Me.lstTrackingPro.Size = New System.Drawing.Size(264, 164)
        Me.lstTrackingPro.TabIndex = 0
        '
        'btn選択
        '
        Me.btn選択.Location = New System.Drawing.Point(104, 180)
        Me.btn選択.Name = "btn選択"
        Me.btn選択.Size = New System.Drawing.Size(80, 28)
        Me.btn選択.TabIndex = 1
        Me.btn選択.Text = "選択"
        Me.btn選択.UseVisualStyleBackColor = True
        '
        'btn取消
        '
        Me.btn取消.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn取消.Location = New System.Drawing.Point(192, 180)
        Me.btn取消.Name = "btn取消"
        Me.btn取消.Size = New System.Drawing.Size(80, 28)
        Me.btn取消.TabIndex = 2
        Me.btn取消.Text = "取消"
        Me.btn取消.UseVisualStyleBackColor = True
        '
        'frmTrackingPro
        '
        Me.AcceptButton = Me.btn選択
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn取消
        Me.ClientSize = New System.Drawing.Size(280, 216)
        Me.ControlBox = False
        Me.Controls.Add(Me.lstTrackingPro)
        Me.Controls.Add(Me.btn選択)
        Me.Controls.Add(Me.btn取消)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmTrackingPro"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "トラッキングプロモーション"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lstTrackingPro As System.Windows.Forms.ListBox
    Friend WithEvents btn選択 As System.Windows.Forms.Button
    Friend WithEvents btn取消 As System.Windows.Forms.Button
End Class
