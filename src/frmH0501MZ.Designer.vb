<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmH0501MZ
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
        Me.CntHP = New cntHaedPanel86.cntHeadPanel86()
        Me.dgv明細 = New System.Windows.Forms.DataGridView()
        Me.KOSU = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.URKEN = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.URKES = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NEBK = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TAXRATE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TAXKUBN = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MENKUBN = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cntFP = New cntFkeyPanel86.cntFkeyPanel86()
        CType(Me.dgv明細, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CntHP
        '
        Me.CntHP.Location = New System.Drawing.Point(0, 0)
        Me.CntHP.Name = "CntHP"
        Me.CntHP.Size = New System.Drawing.Size(804, 80)
        Me.CntHP.TabIndex = 40
        '
        'dgv明細
        '
        Me.dgv明細.AllowUserToAddRows = False
        Me.dgv明細.AllowUserToDeleteRows = False
        Me.dgv明細.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgv明細.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.KOSU, Me.URKEN, Me.URKES, Me.NEBK, Me.TAXRATE, Me.TAXKUBN, Me.MENKUBN})
        Me.dgv明細.Location = New System.Drawing.Point(4, 84)
        Me.dgv明細.MultiSelect = False
        Me.dgv明細.Name = "dgv明細"
        Me.dgv明細.ReadOnly = True
        Me.dgv明細.RowTemplate.Height = 21
        Me.dgv明細.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgv明細.Size = New System.Drawing.Size(788, 384)
        Me.dgv明細.TabIndex = 0
        '
        'KOSU
        '
        Me.KOSU.HeaderText = "数量"
        Me.KOSU.Name = "KOSU"
        Me.KOSU.Width = 80
        '
        'URKEN
        '
        Me.URKEN.HeaderText = "売価(税抜)"
        Me.URKEN.Name = "URKEN"
        Me.URKEN.Width = 130
        '
        'URKES
        '
        Me.URKES.HeaderText = "売価(税込)"
        Me.URKES.Name = "URKES"
        Me.URKES.Width = 130
        '
        'NEBK
        '
        Me.NEBK.HeaderText = "値引"
        Me.NEBK.Name = "NEBK"
        Me.NEBK.Width = 110
        '
        'TAXRATE
        '
        Me.TAXRATE.HeaderText = "税率"
        Me.TAXRATE.Name = "TAXRATE"
        Me.TAXRATE.Width = 80
        '
        'TAXKUBN
        '
        Me.TAXKUBN.HeaderText = "税区分"
        Me.TAXKUBN.Name = "TAXKUBN"
        Me.TAXKUBN.Width = 100
        '
        'MENKUBN
        '
        Me.MENKUBN.HeaderText = "免税区分"
        Me.MENKUBN.Name = "MENKUBN"
        Me.MENKUBN.Width = 100
        '
        'cntFP
        '
        Me.cntFP.Location = New System.Drawing.Point(4, 472)
        Me.cntFP.Name = "cntFP"
        Me.cntFP.Size = New System.Drawing.Size(796, 100)
        Me.cntFP.TabIndex = 1
        '
        'frmH0501MZ
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(796, 573)
        Me.Controls.Add(Me.CntHP)
        Me.Controls.Add(Me.dgv明細)
        Me.Controls.Add(Me.cntFP)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmH0501MZ"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "H0501MZ売上伝票"
        CType(Me.dgv明細, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CntHP As cntHaedPanel86.cntHeadPanel86
    Friend WithEvents dgv明細 As System.Windows.Forms.DataGridView
    Friend WithEvents KOSU As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents URKEN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents URKES As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NEBK As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TAXRATE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TAXKUBN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MENKUBN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cntFP As cntFkeyPanel86.cntFkeyPanel86
End Class
