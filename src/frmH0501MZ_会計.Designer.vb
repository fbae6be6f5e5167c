<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmH0501MZ_会計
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
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.cntFP = New cntFkeyPanel86.cntFkeyPanel86()
        Me.dgv会計 = New System.Windows.Forms.DataGridView()
        Me.TENDER = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KINGAKU = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CREDIT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CREDIT_NM = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KAISU = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DELETE = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.DKUBN = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CntHP = New cntHaedPanel86.cntHeadPanel86()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cbo回数 = New System.Windows.Forms.ComboBox()
        Me.lbl回数NM = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lbl回数 = New System.Windows.Forms.Label()
        Me.lblCredit = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtCredit = New NnsTextBox.NnsTextBox()
        Me.txtTender = New NnsTextBox.NnsTextBox()
        Me.txt回数 = New NnsTextBox.NnsTextBox()
        Me.cboCredit = New System.Windows.Forms.ComboBox()
        Me.cboTender = New System.Windows.Forms.ComboBox()
        Me.lblTenderNM = New System.Windows.Forms.Label()
        Me.lblCreditNM = New System.Windows.Forms.Label()
        Me.lbl残金額 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txt金額 = New NnsTextBox.NnsTextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblTtax = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblTrackingPro = New System.Windows.Forms.Label()
        Me.txt小計値引 = New NnsTextBox.NnsTextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lbl売価合計 = New System.Windows.Forms.Label()
        Me.lbl伝票合計 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txt小計割引 = New NnsTextBox.NnsTextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblTotalIppan = New System.Windows.Forms.Label()
        Me.lblTotalSyomou = New System.Windows.Forms.Label()
        Me.lblTotalIppanTax = New System.Windows.Forms.Label()
        Me.lblTotalSyomouTax = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btnToggleSyomou = New System.Windows.Forms.Button()
        Me.btnToggleIppan = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblTotalTaxFree = New System.Windows.Forms.Label()
        Me.lblTotalIppanMessage = New System.Windows.Forms.Label()
        Me.lblTotalSyomouMessage = New System.Windows.Forms.Label()
        CType(Me.dgv会計, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'cntFP
        '
        Me.cntFP.Location = New System.Drawing.Point(4, 472)
        Me.cntFP.Name = "cntFP"
        Me.cntFP.Size = New System.Drawing.Size(796, 100)
        Me.cntFP.TabIndex = 3
        '
        'dgv会計
        '
        Me.dgv会計.AllowUserToAddRows = False
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle14.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv会計.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle14
        Me.dgv会計.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgv会計.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.TENDER, Me.KINGAKU, Me.CREDIT, Me.CREDIT_NM, Me.KAISU, Me.DELETE, Me.DKUBN})
        Me.dgv会計.Location = New System.Drawing.Point(4, 318)
        Me.dgv会計.MultiSelect = False
        Me.dgv会計.Name = "dgv会計"
        Me.dgv会計.RowTemplate.Height = 21
        Me.dgv会計.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgv会計.Size = New System.Drawing.Size(788, 152)
        Me.dgv会計.TabIndex = 2
        '
        'TENDER
        '
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle15.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TENDER.DefaultCellStyle = DataGridViewCellStyle15
        Me.TENDER.HeaderText = "会計種別"
        Me.TENDER.Name = "TENDER"
        Me.TENDER.ReadOnly = True
        Me.TENDER.Width = 130
        '
        'KINGAKU
        '
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle16.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle16.Format = "C0"
        DataGridViewCellStyle16.NullValue = Nothing
        Me.KINGAKU.DefaultCellStyle = DataGridViewCellStyle16
        Me.KINGAKU.HeaderText = "会計金額"
        Me.KINGAKU.Name = "KINGAKU"
        Me.KINGAKU.ReadOnly = True
        Me.KINGAKU.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.KINGAKU.Width = 130
        '
        'CREDIT
        '
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle17.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CREDIT.DefaultCellStyle = DataGridViewCellStyle17
        Me.CREDIT.HeaderText = "クレジットＮｏ"
        Me.CREDIT.Name = "CREDIT"
        Me.CREDIT.ReadOnly = True
        '
        'CREDIT_NM
        '
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CREDIT_NM.DefaultCellStyle = DataGridViewCellStyle18
        Me.CREDIT_NM.HeaderText = "クレジット会社名称"
        Me.CREDIT_NM.Name = "CREDIT_NM"
        Me.CREDIT_NM.ReadOnly = True
        Me.CREDIT_NM.Width = 217
        '
        'KAISU
        '
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle19.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.KAISU.DefaultCellStyle = DataGridViewCellStyle19
        Me.KAISU.HeaderText = "分割回数"
        Me.KAISU.Name = "KAISU"
        Me.KAISU.ReadOnly = True
        Me.KAISU.Width = 80
        '
        'DELETE
        '
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle20.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DELETE.DefaultCellStyle = DataGridViewCellStyle20
        Me.DELETE.HeaderText = "削除"
        Me.DELETE.Name = "DELETE"
        Me.DELETE.ReadOnly = True
        Me.DELETE.Text = "削除"
        Me.DELETE.ToolTipText = "削除"
        Me.DELETE.UseColumnTextForButtonValue = True
        Me.DELETE.Width = 90
        '
        'DKUBN
        '
        Me.DKUBN.HeaderText = "区分"
        Me.DKUBN.Name = "DKUBN"
        Me.DKUBN.Visible = False
        '
        'CntHP
        '
        Me.CntHP.Location = New System.Drawing.Point(0, 0)
        Me.CntHP.Name = "CntHP"
        Me.CntHP.Size = New System.Drawing.Size(804, 80)
        Me.CntHP.TabIndex = 40
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.cbo回数)
        Me.Panel1.Controls.Add(Me.lbl回数NM)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.lbl回数)
        Me.Panel1.Controls.Add(Me.lblCredit)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.txtCredit)
        Me.Panel1.Controls.Add(Me.txtTender)
        Me.Panel1.Controls.Add(Me.txt回数)
        Me.Panel1.Controls.Add(Me.cboCredit)
        Me.Panel1.Controls.Add(Me.cboTender)
        Me.Panel1.Controls.Add(Me.lblTenderNM)
        Me.Panel1.Controls.Add(Me.lblCreditNM)
        Me.Panel1.Controls.Add(Me.lbl残金額)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.txt金額)
        Me.Panel1.Location = New System.Drawing.Point(376, 84)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(416, 128)
        Me.Panel1.TabIndex = 0
        '
        'cbo回数
        '
        Me.cbo回数.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo回数.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cbo回数.FormattingEnabled = True
        Me.cbo回数.Location = New System.Drawing.Point(200, 96)
        Me.cbo回数.Name = "cbo回数"
        Me.cbo回数.Size = New System.Drawing.Size(20, 21)
        Me.cbo回数.TabIndex = 49
        '
        'lbl回数NM
        '
        Me.lbl回数NM.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lbl回数NM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl回数NM.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl回数NM.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl回数NM.Location = New System.Drawing.Point(220, 96)
        Me.lbl回数NM.Name = "lbl回数NM"
        Me.lbl回数NM.Size = New System.Drawing.Size(184, 21)
        Me.lbl回数NM.TabIndex = 48
        Me.lbl回数NM.Text = "12345678901234567890"
        Me.lbl回数NM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label2.Location = New System.Drawing.Point(208, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 26)
        Me.Label2.TabIndex = 47
        Me.Label2.Text = "入力額"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl回数
        '
        Me.lbl回数.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl回数.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl回数.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl回数.Location = New System.Drawing.Point(52, 96)
        Me.lbl回数.Name = "lbl回数"
        Me.lbl回数.Size = New System.Drawing.Size(100, 22)
        Me.lbl回数.TabIndex = 46
        Me.lbl回数.Text = "支払回数"
        Me.lbl回数.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCredit
        '
        Me.lblCredit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCredit.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCredit.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblCredit.Location = New System.Drawing.Point(52, 72)
        Me.lblCredit.Name = "lblCredit"
        Me.lblCredit.Size = New System.Drawing.Size(100, 22)
        Me.lblCredit.TabIndex = 45
        Me.lblCredit.Text = "クレジット"
        Me.lblCredit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label8.Location = New System.Drawing.Point(52, 40)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(100, 22)
        Me.Label8.TabIndex = 44
        Me.Label8.Text = "会計種別"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCredit
        '
        Me.txtCredit.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCredit.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtCredit.Location = New System.Drawing.Point(152, 72)
        Me.txtCredit.MaxLength = 4
        Me.txtCredit.Name = "txtCredit"
        Me.txtCredit.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.HANSU
        Me.txtCredit.NnsDecimal = 0
        Me.txtCredit.NnsDefault = ""
        Me.txtCredit.NnsErrValue = False
        Me.txtCredit.NnsExitCheck = True
        Me.txtCredit.NnsFormat = ""
        Me.txtCredit.NnsMaxByte = 32767
        Me.txtCredit.NnsMaxValue = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtCredit.NnsMinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtCredit.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.HANNUM_OK
        Me.txtCredit.NnsMsg = "登録がありません"
        Me.txtCredit.NnsNextFocus = True
        Me.txtCredit.NnsOnlyChar = ""
        Me.txtCredit.NnsSelAll = True
        Me.txtCredit.Nnsﾏｲﾅｽ = False
        Me.txtCredit.Size = New System.Drawing.Size(48, 22)
        Me.txtCredit.TabIndex = 2
        Me.txtCredit.Tag = "8"
        Me.txtCredit.Text = "1234"
        Me.txtCredit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTender
        '
        Me.txtTender.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTender.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTender.Location = New System.Drawing.Point(152, 40)
        Me.txtTender.MaxLength = 4
        Me.txtTender.Name = "txtTender"
        Me.txtTender.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.HANSU
        Me.txtTender.NnsDecimal = 0
        Me.txtTender.NnsDefault = ""
        Me.txtTender.NnsErrValue = False
        Me.txtTender.NnsExitCheck = True
        Me.txtTender.NnsFormat = ""
        Me.txtTender.NnsMaxByte = 32767
        Me.txtTender.NnsMaxValue = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtTender.NnsMinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtTender.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.HANNUM_OK
        Me.txtTender.NnsMsg = "会計種別は １ ～ ９９９９ です"
        Me.txtTender.NnsNextFocus = False
        Me.txtTender.NnsOnlyChar = ""
        Me.txtTender.NnsSelAll = True
        Me.txtTender.Nnsﾏｲﾅｽ = False
        Me.txtTender.Size = New System.Drawing.Size(48, 22)
        Me.txtTender.TabIndex = 1
        Me.txtTender.Tag = "8"
        Me.txtTender.Text = "1234"
        Me.txtTender.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt回数
        '
        Me.txt回数.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt回数.Location = New System.Drawing.Point(152, 96)
        Me.txt回数.MaxLength = 2
        Me.txt回数.Name = "txt回数"
        Me.txt回数.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.HANSU
        Me.txt回数.NnsDecimal = 0
        Me.txt回数.NnsDefault = ""
        Me.txt回数.NnsErrValue = False
        Me.txt回数.NnsExitCheck = True
        Me.txt回数.NnsFormat = ""
        Me.txt回数.NnsMaxByte = 32767
        Me.txt回数.NnsMaxValue = New Decimal(New Integer() {99, 0, 0, 0})
        Me.txt回数.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txt回数.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.HANNUM_NG
        Me.txt回数.NnsMsg = ""
        Me.txt回数.NnsNextFocus = False
        Me.txt回数.NnsOnlyChar = ""
        Me.txt回数.NnsSelAll = True
        Me.txt回数.Nnsﾏｲﾅｽ = False
        Me.txt回数.Size = New System.Drawing.Size(48, 22)
        Me.txt回数.TabIndex = 3
        Me.txt回数.Text = "99"
        Me.txt回数.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboCredit
        '
        Me.cboCredit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCredit.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboCredit.FormattingEnabled = True
        Me.cboCredit.Location = New System.Drawing.Point(200, 72)
        Me.cboCredit.Name = "cboCredit"
        Me.cboCredit.Size = New System.Drawing.Size(20, 21)
        Me.cboCredit.TabIndex = 41
        '
        'cboTender
        '
        Me.cboTender.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTender.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboTender.FormattingEnabled = True
        Me.cboTender.Location = New System.Drawing.Point(200, 40)
        Me.cboTender.Name = "cboTender"
        Me.cboTender.Size = New System.Drawing.Size(20, 21)
        Me.cboTender.TabIndex = 40
        '
        'lblTenderNM
        '
        Me.lblTenderNM.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblTenderNM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTenderNM.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTenderNM.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTenderNM.Location = New System.Drawing.Point(220, 40)
        Me.lblTenderNM.Name = "lblTenderNM"
        Me.lblTenderNM.Size = New System.Drawing.Size(184, 21)
        Me.lblTenderNM.TabIndex = 42
        Me.lblTenderNM.Text = "12345678901234567890"
        Me.lblTenderNM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCreditNM
        '
        Me.lblCreditNM.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblCreditNM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCreditNM.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCreditNM.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblCreditNM.Location = New System.Drawing.Point(220, 72)
        Me.lblCreditNM.Name = "lblCreditNM"
        Me.lblCreditNM.Size = New System.Drawing.Size(184, 21)
        Me.lblCreditNM.TabIndex = 43
        Me.lblCreditNM.Text = "12345678901234567890"
        Me.lblCreditNM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl残金額
        '
        Me.lbl残金額.BackColor = System.Drawing.Color.White
        Me.lbl残金額.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl残金額.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl残金額.ForeColor = System.Drawing.Color.Blue
        Me.lbl残金額.Location = New System.Drawing.Point(68, 4)
        Me.lbl残金額.Name = "lbl残金額"
        Me.lbl残金額.Size = New System.Drawing.Size(132, 26)
        Me.lbl残金額.TabIndex = 27
        Me.lbl残金額.Text = "123,456,789"
        Me.lbl残金額.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label7.Location = New System.Drawing.Point(4, 4)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 26)
        Me.Label7.TabIndex = 28
        Me.Label7.Text = "残金額"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt金額
        '
        Me.txt金額.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt金額.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txt金額.Location = New System.Drawing.Point(272, 4)
        Me.txt金額.Name = "txt金額"
        Me.txt金額.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.HANSU
        Me.txt金額.NnsDecimal = 0
        Me.txt金額.NnsDefault = "0"
        Me.txt金額.NnsErrValue = False
        Me.txt金額.NnsExitCheck = True
        Me.txt金額.NnsFormat = "#,###,###,##0"
        Me.txt金額.NnsMaxByte = 32767
        Me.txt金額.NnsMaxValue = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.txt金額.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txt金額.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.HANNUM_OK
        Me.txt金額.NnsMsg = ""
        Me.txt金額.NnsNextFocus = True
        Me.txt金額.NnsOnlyChar = ""
        Me.txt金額.NnsSelAll = True
        Me.txt金額.Nnsﾏｲﾅｽ = False
        Me.txt金額.Size = New System.Drawing.Size(132, 26)
        Me.txt金額.TabIndex = 0
        Me.txt金額.Text = "123,456,789"
        Me.txt金額.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.lblTtax)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.lblTrackingPro)
        Me.Panel2.Controls.Add(Me.txt小計値引)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.lbl売価合計)
        Me.Panel2.Controls.Add(Me.lbl伝票合計)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.txt小計割引)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Location = New System.Drawing.Point(8, 84)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(352, 108)
        Me.Panel2.TabIndex = 1
        '
        'lblTtax
        '
        Me.lblTtax.BackColor = System.Drawing.Color.White
        Me.lblTtax.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTtax.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTtax.Location = New System.Drawing.Point(212, 56)
        Me.lblTtax.Name = "lblTtax"
        Me.lblTtax.Size = New System.Drawing.Size(132, 22)
        Me.lblTtax.TabIndex = 57
        Me.lblTtax.Text = "123,456,789"
        Me.lblTtax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label4.Location = New System.Drawing.Point(120, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(92, 22)
        Me.Label4.TabIndex = 56
        Me.Label4.Text = "消費税(外)"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTrackingPro
        '
        Me.lblTrackingPro.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTrackingPro.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTrackingPro.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTrackingPro.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTrackingPro.Location = New System.Drawing.Point(4, 56)
        Me.lblTrackingPro.Name = "lblTrackingPro"
        Me.lblTrackingPro.Size = New System.Drawing.Size(112, 22)
        Me.lblTrackingPro.TabIndex = 55
        Me.lblTrackingPro.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt小計値引
        '
        Me.txt小計値引.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt小計値引.ForeColor = System.Drawing.Color.Red
        Me.txt小計値引.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txt小計値引.Location = New System.Drawing.Point(212, 32)
        Me.txt小計値引.MaxLength = 10
        Me.txt小計値引.Name = "txt小計値引"
        Me.txt小計値引.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.HANSU
        Me.txt小計値引.NnsDecimal = 0
        Me.txt小計値引.NnsDefault = "0"
        Me.txt小計値引.NnsErrValue = False
        Me.txt小計値引.NnsExitCheck = True
        Me.txt小計値引.NnsFormat = "#,###,###,##0"
        Me.txt小計値引.NnsMaxByte = 32767
        Me.txt小計値引.NnsMaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txt小計値引.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txt小計値引.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.HANNUM_OK
        Me.txt小計値引.NnsMsg = "入力の値が正しくありません"
        Me.txt小計値引.NnsNextFocus = True
        Me.txt小計値引.NnsOnlyChar = ""
        Me.txt小計値引.NnsSelAll = True
        Me.txt小計値引.Nnsﾏｲﾅｽ = False
        Me.txt小計値引.Size = New System.Drawing.Size(132, 22)
        Me.txt小計値引.TabIndex = 11
        Me.txt小計値引.Tag = "5"
        Me.txt小計値引.Text = "12"
        Me.txt小計値引.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label12.Location = New System.Drawing.Point(120, 32)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(92, 22)
        Me.Label12.TabIndex = 54
        Me.Label12.Text = "小計値引"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl売価合計
        '
        Me.lbl売価合計.BackColor = System.Drawing.Color.White
        Me.lbl売価合計.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl売価合計.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl売価合計.Location = New System.Drawing.Point(212, 4)
        Me.lbl売価合計.Name = "lbl売価合計"
        Me.lbl売価合計.Size = New System.Drawing.Size(132, 22)
        Me.lbl売価合計.TabIndex = 53
        Me.lbl売価合計.Text = "123,456,789"
        Me.lbl売価合計.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl伝票合計
        '
        Me.lbl伝票合計.BackColor = System.Drawing.Color.White
        Me.lbl伝票合計.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl伝票合計.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl伝票合計.Location = New System.Drawing.Point(212, 80)
        Me.lbl伝票合計.Name = "lbl伝票合計"
        Me.lbl伝票合計.Size = New System.Drawing.Size(132, 22)
        Me.lbl伝票合計.TabIndex = 52
        Me.lbl伝票合計.Text = "123,456,789"
        Me.lbl伝票合計.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label5.Location = New System.Drawing.Point(120, 4)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(92, 22)
        Me.Label5.TabIndex = 51
        Me.Label5.Text = "売価合計"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label6.Location = New System.Drawing.Point(120, 80)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(92, 22)
        Me.Label6.TabIndex = 50
        Me.Label6.Text = "伝票合計"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt小計割引
        '
        Me.txt小計割引.BackColor = System.Drawing.SystemColors.Window
        Me.txt小計割引.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt小計割引.ForeColor = System.Drawing.Color.Red
        Me.txt小計割引.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txt小計割引.Location = New System.Drawing.Point(48, 32)
        Me.txt小計割引.MaxLength = 2
        Me.txt小計割引.Name = "txt小計割引"
        Me.txt小計割引.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.HANSU
        Me.txt小計割引.NnsDecimal = 0
        Me.txt小計割引.NnsDefault = "0"
        Me.txt小計割引.NnsErrValue = False
        Me.txt小計割引.NnsExitCheck = True
        Me.txt小計割引.NnsFormat = ""
        Me.txt小計割引.NnsMaxByte = 32767
        Me.txt小計割引.NnsMaxValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txt小計割引.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txt小計割引.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.HANNUM_OK
        Me.txt小計割引.NnsMsg = "入力の値が正しくありません"
        Me.txt小計割引.NnsNextFocus = True
        Me.txt小計割引.NnsOnlyChar = ""
        Me.txt小計割引.NnsSelAll = True
        Me.txt小計割引.Nnsﾏｲﾅｽ = False
        Me.txt小計割引.Size = New System.Drawing.Size(44, 22)
        Me.txt小計割引.TabIndex = 10
        Me.txt小計割引.Tag = "5"
        Me.txt小計割引.Text = "12"
        Me.txt小計割引.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label11.Location = New System.Drawing.Point(92, 32)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(24, 22)
        Me.Label11.TabIndex = 48
        Me.Label11.Text = "％"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label10.Location = New System.Drawing.Point(4, 32)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(44, 22)
        Me.Label10.TabIndex = 47
        Me.Label10.Text = "割引"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3.Location = New System.Drawing.Point(12, 299)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(348, 16)
        Me.Label3.TabIndex = 42
        Me.Label3.Text = "1:現金  2:クレジット  3:売掛　 "
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label1.Location = New System.Drawing.Point(5, 4)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 22)
        Me.Label1.TabIndex = 50
        Me.Label1.Text = "一般物品"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label9.Location = New System.Drawing.Point(5, 26)
        Me.Label9.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(112, 22)
        Me.Label9.TabIndex = 50
        Me.Label9.Text = "消耗品"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalIppan
        '
        Me.lblTotalIppan.BackColor = System.Drawing.Color.White
        Me.lblTotalIppan.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotalIppan.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTotalIppan.Location = New System.Drawing.Point(117, 4)
        Me.lblTotalIppan.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTotalIppan.Name = "lblTotalIppan"
        Me.lblTotalIppan.Size = New System.Drawing.Size(132, 22)
        Me.lblTotalIppan.TabIndex = 52
        Me.lblTotalIppan.Text = "123,456,789"
        Me.lblTotalIppan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalSyomou
        '
        Me.lblTotalSyomou.BackColor = System.Drawing.Color.White
        Me.lblTotalSyomou.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotalSyomou.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTotalSyomou.Location = New System.Drawing.Point(117, 26)
        Me.lblTotalSyomou.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTotalSyomou.Name = "lblTotalSyomou"
        Me.lblTotalSyomou.Size = New System.Drawing.Size(132, 22)
        Me.lblTotalSyomou.TabIndex = 52
        Me.lblTotalSyomou.Text = "123,456,789"
        Me.lblTotalSyomou.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalIppanTax
        '
        Me.lblTotalIppanTax.BackColor = System.Drawing.Color.White
        Me.lblTotalIppanTax.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotalIppanTax.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTotalIppanTax.Location = New System.Drawing.Point(249, 4)
        Me.lblTotalIppanTax.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTotalIppanTax.Name = "lblTotalIppanTax"
        Me.lblTotalIppanTax.Size = New System.Drawing.Size(132, 22)
        Me.lblTotalIppanTax.TabIndex = 52
        Me.lblTotalIppanTax.Text = "123,456,789"
        Me.lblTotalIppanTax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalSyomouTax
        '
        Me.lblTotalSyomouTax.BackColor = System.Drawing.Color.White
        Me.lblTotalSyomouTax.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotalSyomouTax.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTotalSyomouTax.Location = New System.Drawing.Point(249, 26)
        Me.lblTotalSyomouTax.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTotalSyomouTax.Name = "lblTotalSyomouTax"
        Me.lblTotalSyomouTax.Size = New System.Drawing.Size(132, 22)
        Me.lblTotalSyomouTax.TabIndex = 52
        Me.lblTotalSyomouTax.Text = "123,456,789"
        Me.lblTotalSyomouTax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel3.Controls.Add(Me.btnToggleSyomou)
        Me.Panel3.Controls.Add(Me.btnToggleIppan)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.Label17)
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Controls.Add(Me.lblTotalIppan)
        Me.Panel3.Controls.Add(Me.lblTotalIppanTax)
        Me.Panel3.Controls.Add(Me.lblTotalTaxFree)
        Me.Panel3.Controls.Add(Me.lblTotalSyomouTax)
        Me.Panel3.Controls.Add(Me.lblTotalSyomou)
        Me.Panel3.Controls.Add(Me.lblTotalSyomouMessage)
        Me.Panel3.Controls.Add(Me.lblTotalIppanMessage)
        Me.Panel3.Location = New System.Drawing.Point(8, 218)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(629, 78)
        Me.Panel3.TabIndex = 43
        '
        'btnToggleSyomou
        '
        Me.btnToggleSyomou.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnToggleSyomou.Location = New System.Drawing.Point(381, 26)
        Me.btnToggleSyomou.Margin = New System.Windows.Forms.Padding(0)
        Me.btnToggleSyomou.Name = "btnToggleSyomou"
        Me.btnToggleSyomou.Size = New System.Drawing.Size(55, 22)
        Me.btnToggleSyomou.TabIndex = 53
        Me.btnToggleSyomou.Text = "解除"
        Me.btnToggleSyomou.UseVisualStyleBackColor = True
        '
        'btnToggleIppan
        '
        Me.btnToggleIppan.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnToggleIppan.Location = New System.Drawing.Point(381, 4)
        Me.btnToggleIppan.Margin = New System.Windows.Forms.Padding(0)
        Me.btnToggleIppan.Name = "btnToggleIppan"
        Me.btnToggleIppan.Size = New System.Drawing.Size(55, 22)
        Me.btnToggleIppan.TabIndex = 53
        Me.btnToggleIppan.Text = "解除"
        Me.btnToggleIppan.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label17.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label17.Location = New System.Drawing.Point(5, 48)
        Me.Label17.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(112, 22)
        Me.Label17.TabIndex = 50
        Me.Label17.Text = "免税額"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalTaxFree
        '
        Me.lblTotalTaxFree.BackColor = System.Drawing.Color.White
        Me.lblTotalTaxFree.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotalTaxFree.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTotalTaxFree.Location = New System.Drawing.Point(249, 48)
        Me.lblTotalTaxFree.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTotalTaxFree.Name = "lblTotalTaxFree"
        Me.lblTotalTaxFree.Size = New System.Drawing.Size(132, 22)
        Me.lblTotalTaxFree.TabIndex = 52
        Me.lblTotalTaxFree.Text = "123,456,789"
        Me.lblTotalTaxFree.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalIppanMessage
        '
        Me.lblTotalIppanMessage.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblTotalIppanMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotalIppanMessage.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTotalIppanMessage.ForeColor = System.Drawing.Color.Red
        Me.lblTotalIppanMessage.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTotalIppanMessage.Location = New System.Drawing.Point(436, 5)
        Me.lblTotalIppanMessage.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTotalIppanMessage.Name = "lblTotalIppanMessage"
        Me.lblTotalIppanMessage.Size = New System.Drawing.Size(184, 21)
        Me.lblTotalIppanMessage.TabIndex = 42
        Me.lblTotalIppanMessage.Text = "12345678901234567890"
        Me.lblTotalIppanMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTotalSyomouMessage
        '
        Me.lblTotalSyomouMessage.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblTotalSyomouMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotalSyomouMessage.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTotalSyomouMessage.ForeColor = System.Drawing.Color.Red
        Me.lblTotalSyomouMessage.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTotalSyomouMessage.Location = New System.Drawing.Point(436, 27)
        Me.lblTotalSyomouMessage.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTotalSyomouMessage.Name = "lblTotalSyomouMessage"
        Me.lblTotalSyomouMessage.Size = New System.Drawing.Size(184, 21)
        Me.lblTotalSyomouMessage.TabIndex = 42
        Me.lblTotalSyomouMessage.Text = "12345678901234567890"
        Me.lblTotalSyomouMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmH0501MZ_会計
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(796, 573)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.CntHP)
        Me.Controls.Add(Me.dgv会計)
        Me.Controls.Add(Me.cntFP)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "frmH0501MZ_会計"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "H0501MZ売上会計入力"
        CType(Me.dgv会計, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cntFP As cntFkeyPanel86.cntFkeyPanel86
    Friend WithEvents dgv会計 As System.Windows.Forms.DataGridView
    Friend WithEvents CntHP As cntHaedPanel86.cntHeadPanel86
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lbl残金額 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txt金額 As NnsTextBox.NnsTextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txt小計割引 As NnsTextBox.NnsTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lbl回数 As System.Windows.Forms.Label
    Friend WithEvents lblCredit As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtCredit As NnsTextBox.NnsTextBox
    Friend WithEvents txtTender As NnsTextBox.NnsTextBox
    Friend WithEvents txt回数 As NnsTextBox.NnsTextBox
    Friend WithEvents cboCredit As System.Windows.Forms.ComboBox
    Friend WithEvents cboTender As System.Windows.Forms.ComboBox
    Friend WithEvents lblTenderNM As System.Windows.Forms.Label
    Friend WithEvents lblCreditNM As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbo回数 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl回数NM As System.Windows.Forms.Label
    Friend WithEvents txt小計値引 As NnsTextBox.NnsTextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lbl売価合計 As System.Windows.Forms.Label
    Friend WithEvents lbl伝票合計 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TENDER As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KINGAKU As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CREDIT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CREDIT_NM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KAISU As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DELETE As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents DKUBN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblTrackingPro As System.Windows.Forms.Label
    Friend WithEvents lblTtax As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblTotalIppan As System.Windows.Forms.Label
    Friend WithEvents lblTotalSyomou As System.Windows.Forms.Label
    Friend WithEvents lblTotalIppanTax As System.Windows.Forms.Label
    Friend WithEvents lblTotalSyomouTax As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btnToggleSyomou As System.Windows.Forms.Button
    Friend WithEvents btnToggleIppan As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents lblTotalTaxFree As System.Windows.Forms.Label
    Friend WithEvents lblTotalSyomouMessage As System.Windows.Forms.Label
    Friend WithEvents lblTotalIppanMessage As System.Windows.Forms.Label
End Class
