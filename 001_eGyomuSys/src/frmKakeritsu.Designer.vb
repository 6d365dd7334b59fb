<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKakeritsu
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbKOJIKOUMOKU = New System.Windows.Forms.ComboBox()
        Me.btnKenmei = New System.Windows.Forms.Button()
        Me.btnBUNRUIADD = New System.Windows.Forms.Button()
        Me.txtKENMEIEDA = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtKenmeiID = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtKENMEI = New System.Windows.Forms.TextBox()
        Me.lblGTOTAL = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnADD = New System.Windows.Forms.Button()
        Me.dgBUNRUI = New System.Windows.Forms.DataGridView()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cmbSBUNRUI = New System.Windows.Forms.ComboBox()
        Me.numSURYO = New System.Windows.Forms.NumericUpDown()
        Me.numGENKA = New System.Windows.Forms.NumericUpDown()
        Me.numURINE = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbBUNRUI = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnCHECK = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblMTOTAL = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblUTOTAL = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cmbCals = New System.Windows.Forms.ComboBox()
        Me.btnReCal = New System.Windows.Forms.Button()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgBUNRUI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.numSURYO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numGENKA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numURINE, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridView1.Location = New System.Drawing.Point(5, 205)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(828, 267)
        Me.DataGridView1.TabIndex = 11
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.NavajoWhite
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.cmbKOJIKOUMOKU)
        Me.GroupBox1.Controls.Add(Me.btnKenmei)
        Me.GroupBox1.Controls.Add(Me.btnBUNRUIADD)
        Me.GroupBox1.Controls.Add(Me.txtKENMEIEDA)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtKenmeiID)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtKENMEI)
        Me.GroupBox1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(5, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(828, 77)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "件名情報"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(230, 44)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(57, 24)
        Me.Label9.TabIndex = 195
        Me.Label9.Text = "工事項目" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "絞り込み"
        '
        'cmbKOJIKOUMOKU
        '
        Me.cmbKOJIKOUMOKU.BackColor = System.Drawing.Color.LightYellow
        Me.cmbKOJIKOUMOKU.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbKOJIKOUMOKU.FormattingEnabled = True
        Me.cmbKOJIKOUMOKU.Location = New System.Drawing.Point(288, 46)
        Me.cmbKOJIKOUMOKU.Name = "cmbKOJIKOUMOKU"
        Me.cmbKOJIKOUMOKU.Size = New System.Drawing.Size(320, 20)
        Me.cmbKOJIKOUMOKU.TabIndex = 194
        '
        'btnKenmei
        '
        Me.btnKenmei.BackColor = System.Drawing.SystemColors.Control
        Me.btnKenmei.Location = New System.Drawing.Point(59, 46)
        Me.btnKenmei.Name = "btnKenmei"
        Me.btnKenmei.Size = New System.Drawing.Size(85, 23)
        Me.btnKenmei.TabIndex = 193
        Me.btnKenmei.Text = "件名選択"
        Me.btnKenmei.UseVisualStyleBackColor = False
        '
        'btnBUNRUIADD
        '
        Me.btnBUNRUIADD.BackColor = System.Drawing.SystemColors.Control
        Me.btnBUNRUIADD.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnBUNRUIADD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnBUNRUIADD.Location = New System.Drawing.Point(683, 19)
        Me.btnBUNRUIADD.Name = "btnBUNRUIADD"
        Me.btnBUNRUIADD.Size = New System.Drawing.Size(111, 47)
        Me.btnBUNRUIADD.TabIndex = 200
        Me.btnBUNRUIADD.Text = "諸経費・管理費" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "仮設費など登録"
        Me.btnBUNRUIADD.UseVisualStyleBackColor = True
        '
        'txtKENMEIEDA
        '
        Me.txtKENMEIEDA.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKENMEIEDA.Location = New System.Drawing.Point(187, 21)
        Me.txtKENMEIEDA.MaxLength = 2
        Me.txtKENMEIEDA.Name = "txtKENMEIEDA"
        Me.txtKENMEIEDA.ReadOnly = True
        Me.txtKENMEIEDA.Size = New System.Drawing.Size(31, 20)
        Me.txtKENMEIEDA.TabIndex = 157
        Me.txtKENMEIEDA.Text = "1"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(151, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 12)
        Me.Label1.TabIndex = 156
        Me.Label1.Text = "枝番"
        '
        'txtKenmeiID
        '
        Me.txtKenmeiID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtKenmeiID.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKenmeiID.Location = New System.Drawing.Point(59, 21)
        Me.txtKenmeiID.MaxLength = 20
        Me.txtKenmeiID.Name = "txtKenmeiID"
        Me.txtKenmeiID.ReadOnly = True
        Me.txtKenmeiID.Size = New System.Drawing.Size(85, 20)
        Me.txtKenmeiID.TabIndex = 151
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(16, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(44, 12)
        Me.Label10.TabIndex = 150
        Me.Label10.Text = "件名ID"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(231, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(57, 12)
        Me.Label6.TabIndex = 116
        Me.Label6.Text = "件名名称"
        '
        'txtKENMEI
        '
        Me.txtKENMEI.BackColor = System.Drawing.SystemColors.Window
        Me.txtKENMEI.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKENMEI.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKENMEI.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtKENMEI.Location = New System.Drawing.Point(289, 21)
        Me.txtKENMEI.MaxLength = 50
        Me.txtKENMEI.Name = "txtKENMEI"
        Me.txtKENMEI.ReadOnly = True
        Me.txtKENMEI.Size = New System.Drawing.Size(377, 20)
        Me.txtKENMEI.TabIndex = 113
        Me.txtKENMEI.TabStop = False
        '
        'lblGTOTAL
        '
        Me.lblGTOTAL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGTOTAL.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblGTOTAL.Location = New System.Drawing.Point(681, 475)
        Me.lblGTOTAL.Name = "lblGTOTAL"
        Me.lblGTOTAL.Size = New System.Drawing.Size(153, 19)
        Me.lblGTOTAL.TabIndex = 136
        Me.lblGTOTAL.Text = "         0"
        Me.lblGTOTAL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.Location = New System.Drawing.Point(625, 479)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(57, 12)
        Me.Label16.TabIndex = 135
        Me.Label16.Text = "原価合計"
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
        Me.btnClose.Location = New System.Drawing.Point(716, 595)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(111, 47)
        Me.btnClose.TabIndex = 12
        Me.btnClose.Text = "閉じる(&C)"
        Me.btnClose.UseVisualStyleBackColor = True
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
        Me.btnADD.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnADD.ForeColor = System.Drawing.Color.DarkGreen
        Me.btnADD.Location = New System.Drawing.Point(585, 595)
        Me.btnADD.Name = "btnADD"
        Me.btnADD.Size = New System.Drawing.Size(111, 47)
        Me.btnADD.TabIndex = 11
        Me.btnADD.Text = "掛け率を" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "登録する(&A)"
        Me.btnADD.UseVisualStyleBackColor = True
        '
        'dgBUNRUI
        '
        Me.dgBUNRUI.AllowUserToAddRows = False
        Me.dgBUNRUI.AllowUserToDeleteRows = False
        Me.dgBUNRUI.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dgBUNRUI.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgBUNRUI.Location = New System.Drawing.Point(6, 497)
        Me.dgBUNRUI.Name = "dgBUNRUI"
        Me.dgBUNRUI.ReadOnly = True
        Me.dgBUNRUI.RowHeadersVisible = False
        Me.dgBUNRUI.RowTemplate.Height = 21
        Me.dgBUNRUI.Size = New System.Drawing.Size(535, 152)
        Me.dgBUNRUI.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(4, 482)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 12)
        Me.Label5.TabIndex = 146
        Me.Label5.Text = "大分類集計情報"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Wheat
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.cmbSBUNRUI)
        Me.GroupBox2.Controls.Add(Me.numSURYO)
        Me.GroupBox2.Controls.Add(Me.numGENKA)
        Me.GroupBox2.Controls.Add(Me.numURINE)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.cmbBUNRUI)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.btnCHECK)
        Me.GroupBox2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(5, 83)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(828, 91)
        Me.GroupBox2.TabIndex = 165
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "チェック付きリストへ登録"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.Location = New System.Drawing.Point(9, 52)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(70, 24)
        Me.Label12.TabIndex = 204
        Me.Label12.Text = "小分類項目" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "絞り込み"
        '
        'cmbSBUNRUI
        '
        Me.cmbSBUNRUI.BackColor = System.Drawing.Color.LightYellow
        Me.cmbSBUNRUI.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbSBUNRUI.FormattingEnabled = True
        Me.cmbSBUNRUI.Location = New System.Drawing.Point(80, 54)
        Me.cmbSBUNRUI.Name = "cmbSBUNRUI"
        Me.cmbSBUNRUI.Size = New System.Drawing.Size(271, 20)
        Me.cmbSBUNRUI.TabIndex = 203
        '
        'numSURYO
        '
        Me.numSURYO.DecimalPlaces = 2
        Me.numSURYO.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.numSURYO.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.numSURYO.Location = New System.Drawing.Point(578, 56)
        Me.numSURYO.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numSURYO.Name = "numSURYO"
        Me.numSURYO.Size = New System.Drawing.Size(76, 22)
        Me.numSURYO.TabIndex = 202
        Me.numSURYO.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numSURYO.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'numGENKA
        '
        Me.numGENKA.DecimalPlaces = 2
        Me.numGENKA.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.numGENKA.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.numGENKA.Location = New System.Drawing.Point(578, 21)
        Me.numGENKA.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numGENKA.Name = "numGENKA"
        Me.numGENKA.Size = New System.Drawing.Size(76, 22)
        Me.numGENKA.TabIndex = 201
        Me.numGENKA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numGENKA.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'numURINE
        '
        Me.numURINE.DecimalPlaces = 2
        Me.numURINE.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.numURINE.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.numURINE.Location = New System.Drawing.Point(431, 21)
        Me.numURINE.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numURINE.Name = "numURINE"
        Me.numURINE.Size = New System.Drawing.Size(76, 22)
        Me.numURINE.TabIndex = 200
        Me.numURINE.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numURINE.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(9, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(70, 24)
        Me.Label4.TabIndex = 197
        Me.Label4.Text = "大分類項目" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "絞り込み"
        '
        'cmbBUNRUI
        '
        Me.cmbBUNRUI.BackColor = System.Drawing.Color.LightYellow
        Me.cmbBUNRUI.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbBUNRUI.FormattingEnabled = True
        Me.cmbBUNRUI.Location = New System.Drawing.Point(80, 23)
        Me.cmbBUNRUI.Name = "cmbBUNRUI"
        Me.cmbBUNRUI.Size = New System.Drawing.Size(271, 20)
        Me.cmbBUNRUI.TabIndex = 196
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(521, 61)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(57, 12)
        Me.Label8.TabIndex = 194
        Me.Label8.Text = "数量割増"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(532, 26)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(44, 12)
        Me.Label7.TabIndex = 190
        Me.Label7.Text = "原価率"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(388, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 12)
        Me.Label3.TabIndex = 188
        Me.Label3.Text = "売値率"
        '
        'btnCHECK
        '
        Me.btnCHECK.BackColor = System.Drawing.SystemColors.Control
        Me.btnCHECK.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCHECK.ForeColor = System.Drawing.Color.RoyalBlue
        Me.btnCHECK.Location = New System.Drawing.Point(683, 26)
        Me.btnCHECK.Name = "btnCHECK"
        Me.btnCHECK.Size = New System.Drawing.Size(111, 47)
        Me.btnCHECK.TabIndex = 187
        Me.btnCHECK.Text = "リスト更新"
        Me.btnCHECK.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(7, 187)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(93, 12)
        Me.Label2.TabIndex = 166
        Me.Label2.Text = "見積り詳細リスト"
        '
        'lblMTOTAL
        '
        Me.lblMTOTAL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMTOTAL.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMTOTAL.Location = New System.Drawing.Point(235, 475)
        Me.lblMTOTAL.Name = "lblMTOTAL"
        Me.lblMTOTAL.Size = New System.Drawing.Size(141, 19)
        Me.lblMTOTAL.TabIndex = 184
        Me.lblMTOTAL.Text = "         0"
        Me.lblMTOTAL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(140, 479)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(92, 12)
        Me.Label11.TabIndex = 183
        Me.Label11.Text = "見積り登録合計"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(577, 122)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(0, 12)
        Me.Label13.TabIndex = 187
        '
        'lblUTOTAL
        '
        Me.lblUTOTAL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUTOTAL.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblUTOTAL.Location = New System.Drawing.Point(453, 475)
        Me.lblUTOTAL.Name = "lblUTOTAL"
        Me.lblUTOTAL.Size = New System.Drawing.Size(167, 19)
        Me.lblUTOTAL.TabIndex = 192
        Me.lblUTOTAL.Text = "         0"
        Me.lblUTOTAL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.Location = New System.Drawing.Point(384, 479)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(66, 12)
        Me.Label17.TabIndex = 191
        Me.Label17.Text = "売り値合計"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(207, 180)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(159, 23)
        Me.Button1.TabIndex = 202
        Me.Button1.Text = "選択リストチェック切り替え"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.Red
        Me.Label14.Location = New System.Drawing.Point(381, 177)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(290, 24)
        Me.Label14.TabIndex = 203
        Me.Label14.Text = "追加される補助項目には、直接掛け率の適用はできません。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "元となるデータの計算結果により変動します。"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(106, 186)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(77, 16)
        Me.CheckBox1.TabIndex = 204
        Me.CheckBox1.Text = "すべて表示"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.cmbCals)
        Me.GroupBox3.Controls.Add(Me.btnReCal)
        Me.GroupBox3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(547, 498)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(286, 86)
        Me.GroupBox3.TabIndex = 205
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "登録処理"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(6, 21)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(83, 24)
        Me.Label15.TabIndex = 204
        Me.Label15.Text = "追加費用の" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "四捨五入位置"
        '
        'cmbCals
        '
        Me.cmbCals.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbCals.FormattingEnabled = True
        Me.cmbCals.Items.AddRange(New Object() {"そのままで表示", "10の位で四捨五入", "100の位で四捨五入"})
        Me.cmbCals.Location = New System.Drawing.Point(7, 48)
        Me.cmbCals.Name = "cmbCals"
        Me.cmbCals.Size = New System.Drawing.Size(142, 20)
        Me.cmbCals.TabIndex = 203
        '
        'btnReCal
        '
        Me.btnReCal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReCal.BackColor = System.Drawing.SystemColors.Control
        Me.btnReCal.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnReCal.ForeColor = System.Drawing.Color.RoyalBlue
        Me.btnReCal.Location = New System.Drawing.Point(169, 23)
        Me.btnReCal.Name = "btnReCal"
        Me.btnReCal.Size = New System.Drawing.Size(111, 47)
        Me.btnReCal.TabIndex = 202
        Me.btnReCal.Text = "再計算"
        Me.btnReCal.UseVisualStyleBackColor = True
        '
        'frmKakeritsu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PapayaWhip
        Me.ClientSize = New System.Drawing.Size(836, 651)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.lblUTOTAL)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.lblMTOTAL)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.dgBUNRUI)
        Me.Controls.Add(Me.lblGTOTAL)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnADD)
        Me.Controls.Add(Me.GroupBox2)
        Me.KeyPreview = True
        Me.Name = "frmKakeritsu"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dgBUNRUI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.numSURYO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numGENKA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numURINE, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnADD As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtKENMEI As System.Windows.Forms.TextBox
    Friend WithEvents lblGTOTAL As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents dgBUNRUI As System.Windows.Forms.DataGridView
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtKenmeiID As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtKENMEIEDA As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnCHECK As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblMTOTAL As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btnKenmei As System.Windows.Forms.Button
    Friend WithEvents lblUTOTAL As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbKOJIKOUMOKU As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbBUNRUI As System.Windows.Forms.ComboBox
    Friend WithEvents btnBUNRUIADD As System.Windows.Forms.Button
    Friend WithEvents numSURYO As System.Windows.Forms.NumericUpDown
    Friend WithEvents numGENKA As System.Windows.Forms.NumericUpDown
    Friend WithEvents numURINE As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cmbSBUNRUI As System.Windows.Forms.ComboBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cmbCals As System.Windows.Forms.ComboBox
    Friend WithEvents btnReCal As System.Windows.Forms.Button
End Class
