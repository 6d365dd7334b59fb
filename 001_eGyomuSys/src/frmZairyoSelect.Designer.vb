<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZairyoSelect
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmZairyoSelect))
        Me.dgBUNRUI2 = New System.Windows.Forms.DataGridView
        Me.SNAME = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.OYAID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Label5 = New System.Windows.Forms.Label
        Me.dgLAST = New System.Windows.Forms.DataGridView
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.txtROOTNO = New System.Windows.Forms.TextBox
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.txtBIKOU = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.cmbTANI = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtTanka = New System.Windows.Forms.TextBox
        Me.lblSKINGAKU = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtSURYO = New System.Windows.Forms.TextBox
        Me.btnListAdd = New System.Windows.Forms.Button
        Me.Label14 = New System.Windows.Forms.Label
        Me.lblZID = New System.Windows.Forms.Label
        Me.btnADD = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnSHOSAI = New System.Windows.Forms.Button
        Me.btnBUNRUI2 = New System.Windows.Forms.Button
        Me.btnADDBUNRUI = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtKIKAKU = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtNAME = New System.Windows.Forms.TextBox
        Me.lblUpdateID = New System.Windows.Forms.Label
        Me.txtBUNRUINO = New System.Windows.Forms.TextBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.btnTanka = New System.Windows.Forms.Button
        CType(Me.dgBUNRUI2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgLAST, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgBUNRUI2
        '
        Me.dgBUNRUI2.AllowUserToAddRows = False
        Me.dgBUNRUI2.AllowUserToDeleteRows = False
        Me.dgBUNRUI2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dgBUNRUI2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgBUNRUI2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SNAME, Me.SID, Me.OYAID})
        Me.dgBUNRUI2.Location = New System.Drawing.Point(189, 29)
        Me.dgBUNRUI2.Name = "dgBUNRUI2"
        Me.dgBUNRUI2.ReadOnly = True
        Me.dgBUNRUI2.RowHeadersWidth = 20
        Me.dgBUNRUI2.RowTemplate.Height = 21
        Me.dgBUNRUI2.Size = New System.Drawing.Size(240, 621)
        Me.dgBUNRUI2.TabIndex = 1
        '
        'SNAME
        '
        Me.SNAME.DataPropertyName = "NAMAE"
        Me.SNAME.HeaderText = "小分類名称"
        Me.SNAME.Name = "SNAME"
        Me.SNAME.ReadOnly = True
        Me.SNAME.Width = 180
        '
        'SID
        '
        Me.SID.DataPropertyName = "IID"
        Me.SID.HeaderText = "ID"
        Me.SID.Name = "SID"
        Me.SID.ReadOnly = True
        Me.SID.Width = 50
        '
        'OYAID
        '
        Me.OYAID.DataPropertyName = "OYAID"
        Me.OYAID.HeaderText = "ID"
        Me.OYAID.Name = "OYAID"
        Me.OYAID.ReadOnly = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(437, 11)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(97, 12)
        Me.Label5.TabIndex = 155
        Me.Label5.Text = "名称／規格リスト"
        '
        'dgLAST
        '
        Me.dgLAST.AllowUserToAddRows = False
        Me.dgLAST.AllowUserToDeleteRows = False
        Me.dgLAST.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgLAST.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        Me.dgLAST.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgLAST.Location = New System.Drawing.Point(435, 29)
        Me.dgLAST.MultiSelect = False
        Me.dgLAST.Name = "dgLAST"
        Me.dgLAST.ReadOnly = True
        Me.dgLAST.RowHeadersWidth = 20
        Me.dgLAST.RowTemplate.Height = 30
        Me.dgLAST.RowTemplate.ReadOnly = True
        Me.dgLAST.Size = New System.Drawing.Size(563, 451)
        Me.dgLAST.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(188, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 12)
        Me.Label2.TabIndex = 152
        Me.Label2.Text = "小分類リスト"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(1, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 12)
        Me.Label1.TabIndex = 151
        Me.Label1.Text = "大分類リスト"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(5, 459)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 12)
        Me.Label3.TabIndex = 159
        Me.Label3.Text = "送信リスト"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(246, 181)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(168, 153)
        Me.DataGridView1.TabIndex = 160
        Me.DataGridView1.Visible = False
        '
        'txtROOTNO
        '
        Me.txtROOTNO.Location = New System.Drawing.Point(608, 7)
        Me.txtROOTNO.Name = "txtROOTNO"
        Me.txtROOTNO.ReadOnly = True
        Me.txtROOTNO.Size = New System.Drawing.Size(100, 19)
        Me.txtROOTNO.TabIndex = 161
        Me.txtROOTNO.TabStop = False
        '
        'TreeView1
        '
        Me.TreeView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TreeView1.Location = New System.Drawing.Point(3, 29)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(180, 621)
        Me.TreeView1.TabIndex = 0
        '
        'txtBIKOU
        '
        Me.txtBIKOU.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBIKOU.BackColor = System.Drawing.Color.FloralWhite
        Me.txtBIKOU.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBIKOU.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtBIKOU.Location = New System.Drawing.Point(714, 555)
        Me.txtBIKOU.MaxLength = 15
        Me.txtBIKOU.Multiline = True
        Me.txtBIKOU.Name = "txtBIKOU"
        Me.txtBIKOU.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBIKOU.Size = New System.Drawing.Size(284, 44)
        Me.txtBIKOU.TabIndex = 5
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.Location = New System.Drawing.Point(672, 558)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(31, 12)
        Me.Label17.TabIndex = 226
        Me.Label17.Text = "備考"
        '
        'cmbTANI
        '
        Me.cmbTANI.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbTANI.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbTANI.FormattingEnabled = True
        Me.cmbTANI.Location = New System.Drawing.Point(439, 579)
        Me.cmbTANI.Name = "cmbTANI"
        Me.cmbTANI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbTANI.Size = New System.Drawing.Size(62, 20)
        Me.cmbTANI.TabIndex = 2
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(437, 566)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(31, 12)
        Me.Label11.TabIndex = 205
        Me.Label11.Text = "単位"
        '
        'txtTanka
        '
        Me.txtTanka.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTanka.BackColor = System.Drawing.Color.FloralWhite
        Me.txtTanka.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTanka.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTanka.Location = New System.Drawing.Point(507, 542)
        Me.txtTanka.MaxLength = 15
        Me.txtTanka.Name = "txtTanka"
        Me.txtTanka.Size = New System.Drawing.Size(134, 19)
        Me.txtTanka.TabIndex = 1
        Me.txtTanka.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSKINGAKU
        '
        Me.lblSKINGAKU.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSKINGAKU.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSKINGAKU.Location = New System.Drawing.Point(475, 618)
        Me.lblSKINGAKU.Name = "lblSKINGAKU"
        Me.lblSKINGAKU.Size = New System.Drawing.Size(111, 20)
        Me.lblSKINGAKU.TabIndex = 204
        Me.lblSKINGAKU.Text = "0,000"
        Me.lblSKINGAKU.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.Location = New System.Drawing.Point(444, 622)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(31, 12)
        Me.Label13.TabIndex = 203
        Me.Label13.Text = "合計"
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(505, 528)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(31, 12)
        Me.Label8.TabIndex = 202
        Me.Label8.Text = "単価"
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(437, 528)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(31, 12)
        Me.Label7.TabIndex = 201
        Me.Label7.Text = "数量"
        '
        'txtSURYO
        '
        Me.txtSURYO.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSURYO.BackColor = System.Drawing.Color.FloralWhite
        Me.txtSURYO.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSURYO.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtSURYO.Location = New System.Drawing.Point(439, 542)
        Me.txtSURYO.MaxLength = 50
        Me.txtSURYO.Name = "txtSURYO"
        Me.txtSURYO.Size = New System.Drawing.Size(62, 19)
        Me.txtSURYO.TabIndex = 0
        Me.txtSURYO.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnListAdd
        '
        Me.btnListAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnListAdd.BackColor = System.Drawing.SystemColors.Control
        Me.btnListAdd.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnListAdd.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnListAdd.Location = New System.Drawing.Point(536, 579)
        Me.btnListAdd.Name = "btnListAdd"
        Me.btnListAdd.Size = New System.Drawing.Size(105, 30)
        Me.btnListAdd.TabIndex = 9
        Me.btnListAdd.Text = "リストへ追加"
        Me.btnListAdd.UseVisualStyleBackColor = True
        Me.btnListAdd.Visible = False
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.Location = New System.Drawing.Point(437, 500)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(18, 12)
        Me.Label14.TabIndex = 209
        Me.Label14.Text = "ID"
        '
        'lblZID
        '
        Me.lblZID.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblZID.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblZID.Location = New System.Drawing.Point(456, 496)
        Me.lblZID.Name = "lblZID"
        Me.lblZID.Size = New System.Drawing.Size(103, 20)
        Me.lblZID.TabIndex = 210
        Me.lblZID.Text = "---"
        Me.lblZID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnADD
        '
        Me.btnADD.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnADD.BackColor = System.Drawing.SystemColors.Control
        Me.btnADD.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnADD.FlatAppearance.BorderColor = System.Drawing.Color.PapayaWhip
        Me.btnADD.FlatAppearance.BorderSize = 0
        Me.btnADD.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnADD.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnADD.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnADD.ForeColor = System.Drawing.Color.RoyalBlue
        Me.btnADD.Location = New System.Drawing.Point(779, 618)
        Me.btnADD.Name = "btnADD"
        Me.btnADD.Size = New System.Drawing.Size(102, 32)
        Me.btnADD.TabIndex = 7
        Me.btnADD.Text = "送信"
        Me.btnADD.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClose.FlatAppearance.BorderColor = System.Drawing.Color.PapayaWhip
        Me.btnClose.FlatAppearance.BorderSize = 0
        Me.btnClose.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnClose.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnClose.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.SaddleBrown
        Me.btnClose.Location = New System.Drawing.Point(889, 618)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(102, 32)
        Me.btnClose.TabIndex = 8
        Me.btnClose.Text = "閉じる(&C)"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnSHOSAI
        '
        Me.btnSHOSAI.BackColor = System.Drawing.Color.LightGray
        Me.btnSHOSAI.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnSHOSAI.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSHOSAI.Image = CType(resources.GetObject("btnSHOSAI.Image"), System.Drawing.Image)
        Me.btnSHOSAI.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnSHOSAI.Location = New System.Drawing.Point(935, 6)
        Me.btnSHOSAI.Name = "btnSHOSAI"
        Me.btnSHOSAI.Size = New System.Drawing.Size(52, 21)
        Me.btnSHOSAI.TabIndex = 156
        Me.btnSHOSAI.TabStop = False
        Me.btnSHOSAI.Text = "追加"
        Me.btnSHOSAI.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSHOSAI.UseVisualStyleBackColor = False
        '
        'btnBUNRUI2
        '
        Me.btnBUNRUI2.BackColor = System.Drawing.SystemColors.Control
        Me.btnBUNRUI2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnBUNRUI2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnBUNRUI2.Image = CType(resources.GetObject("btnBUNRUI2.Image"), System.Drawing.Image)
        Me.btnBUNRUI2.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnBUNRUI2.Location = New System.Drawing.Point(377, 6)
        Me.btnBUNRUI2.Name = "btnBUNRUI2"
        Me.btnBUNRUI2.Size = New System.Drawing.Size(52, 21)
        Me.btnBUNRUI2.TabIndex = 154
        Me.btnBUNRUI2.TabStop = False
        Me.btnBUNRUI2.Text = "追加"
        Me.btnBUNRUI2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnBUNRUI2.UseVisualStyleBackColor = False
        '
        'btnADDBUNRUI
        '
        Me.btnADDBUNRUI.BackColor = System.Drawing.SystemColors.Control
        Me.btnADDBUNRUI.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnADDBUNRUI.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnADDBUNRUI.Image = CType(resources.GetObject("btnADDBUNRUI.Image"), System.Drawing.Image)
        Me.btnADDBUNRUI.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnADDBUNRUI.Location = New System.Drawing.Point(130, 5)
        Me.btnADDBUNRUI.Name = "btnADDBUNRUI"
        Me.btnADDBUNRUI.Size = New System.Drawing.Size(52, 21)
        Me.btnADDBUNRUI.TabIndex = 153
        Me.btnADDBUNRUI.TabStop = False
        Me.btnADDBUNRUI.Text = "追加"
        Me.btnADDBUNRUI.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnADDBUNRUI.UseVisualStyleBackColor = False
        '
        'btnClear
        '
        Me.btnClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClear.BackColor = System.Drawing.SystemColors.Control
        Me.btnClear.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClear.ForeColor = System.Drawing.Color.Maroon
        Me.btnClear.Image = CType(resources.GetObject("btnClear.Image"), System.Drawing.Image)
        Me.btnClear.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClear.Location = New System.Drawing.Point(674, 618)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(97, 32)
        Me.btnClear.TabIndex = 6
        Me.btnClear.TabStop = False
        Me.btnClear.Text = "クリア"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label21.Location = New System.Drawing.Point(658, 523)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(58, 24)
        Me.Label21.TabIndex = 233
        Me.Label21.Text = "規格" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（修正可）"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtKIKAKU
        '
        Me.txtKIKAKU.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtKIKAKU.BackColor = System.Drawing.Color.FloralWhite
        Me.txtKIKAKU.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKIKAKU.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtKIKAKU.Location = New System.Drawing.Point(714, 526)
        Me.txtKIKAKU.MaxLength = 50
        Me.txtKIKAKU.Name = "txtKIKAKU"
        Me.txtKIKAKU.Size = New System.Drawing.Size(284, 19)
        Me.txtKIKAKU.TabIndex = 4
        '
        'Label22
        '
        Me.Label22.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label22.Location = New System.Drawing.Point(658, 491)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(58, 24)
        Me.Label22.TabIndex = 232
        Me.Label22.Text = "名称" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（修正可）"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtNAME
        '
        Me.txtNAME.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNAME.BackColor = System.Drawing.Color.FloralWhite
        Me.txtNAME.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtNAME.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtNAME.Location = New System.Drawing.Point(714, 497)
        Me.txtNAME.MaxLength = 50
        Me.txtNAME.Name = "txtNAME"
        Me.txtNAME.Size = New System.Drawing.Size(284, 19)
        Me.txtNAME.TabIndex = 3
        '
        'lblUpdateID
        '
        Me.lblUpdateID.AutoSize = True
        Me.lblUpdateID.Location = New System.Drawing.Point(368, 423)
        Me.lblUpdateID.Name = "lblUpdateID"
        Me.lblUpdateID.Size = New System.Drawing.Size(0, 12)
        Me.lblUpdateID.TabIndex = 234
        Me.lblUpdateID.Visible = False
        '
        'txtBUNRUINO
        '
        Me.txtBUNRUINO.Location = New System.Drawing.Point(714, 7)
        Me.txtBUNRUINO.Name = "txtBUNRUINO"
        Me.txtBUNRUINO.ReadOnly = True
        Me.txtBUNRUINO.Size = New System.Drawing.Size(100, 19)
        Me.txtBUNRUINO.TabIndex = 235
        Me.txtBUNRUINO.TabStop = False
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBox1.Location = New System.Drawing.Point(543, 10)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(63, 16)
        Me.CheckBox1.TabIndex = 236
        Me.CheckBox1.TabStop = False
        Me.CheckBox1.Text = "ID入力"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'btnTanka
        '
        Me.btnTanka.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTanka.Location = New System.Drawing.Point(564, 495)
        Me.btnTanka.Name = "btnTanka"
        Me.btnTanka.Size = New System.Drawing.Size(77, 23)
        Me.btnTanka.TabIndex = 237
        Me.btnTanka.Text = "別単価表示"
        Me.btnTanka.UseVisualStyleBackColor = True
        '
        'frmZairyoSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PapayaWhip
        Me.ClientSize = New System.Drawing.Size(1004, 662)
        Me.Controls.Add(Me.btnTanka)
        Me.Controls.Add(Me.txtKIKAKU)
        Me.Controls.Add(Me.txtNAME)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.txtBUNRUINO)
        Me.Controls.Add(Me.lblUpdateID)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.lblZID)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.txtBIKOU)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.btnListAdd)
        Me.Controls.Add(Me.btnADD)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.cmbTANI)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtTanka)
        Me.Controls.Add(Me.lblSKINGAKU)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtSURYO)
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.txtROOTNO)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.dgBUNRUI2)
        Me.Controls.Add(Me.btnSHOSAI)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.dgLAST)
        Me.Controls.Add(Me.btnBUNRUI2)
        Me.Controls.Add(Me.btnADDBUNRUI)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.DataGridView1)
        Me.Name = "frmZairyoSelect"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "マスターデータ選択フォーム"
        CType(Me.dgBUNRUI2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgLAST, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgBUNRUI2 As System.Windows.Forms.DataGridView
    Friend WithEvents btnSHOSAI As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents dgLAST As System.Windows.Forms.DataGridView
    Friend WithEvents btnBUNRUI2 As System.Windows.Forms.Button
    Friend WithEvents btnADDBUNRUI As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents txtROOTNO As System.Windows.Forms.TextBox
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents cmbTANI As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtTanka As System.Windows.Forms.TextBox
    Friend WithEvents lblSKINGAKU As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtSURYO As System.Windows.Forms.TextBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnADD As System.Windows.Forms.Button
    Friend WithEvents btnListAdd As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblZID As System.Windows.Forms.Label
    Friend WithEvents txtBIKOU As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtKIKAKU As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtNAME As System.Windows.Forms.TextBox
    Friend WithEvents lblUpdateID As System.Windows.Forms.Label
    Friend WithEvents txtBUNRUINO As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents btnTanka As System.Windows.Forms.Button
    Friend WithEvents SNAME As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OYAID As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
