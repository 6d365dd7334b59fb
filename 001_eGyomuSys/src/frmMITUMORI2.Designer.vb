Partial Class frmMITUMORI2
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources1 As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMITUMORI2))
        Dim DataGridViewCellStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblAUTONO = New System.Windows.Forms.Label()
        Me.dgMITU = New System.Windows.Forms.DataGridView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkKKChg = New System.Windows.Forms.CheckBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lblKENMEIEDA = New System.Windows.Forms.Label()
        Me.btnKenmei = New System.Windows.Forms.Button()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblBUNRUICD = New System.Windows.Forms.Label()
        Me.txtKENMEI = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblKENMEIID = New System.Windows.Forms.Label()
        Me.lblROOTNO = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblHTOTAL = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.btnDN = New System.Windows.Forms.Button()
        Me.btnUP = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btnGetMaster = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnExpr = New System.Windows.Forms.Button()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.lblSMode = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.cmbBesshi = New System.Windows.Forms.ComboBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblTuikaTotal = New System.Windows.Forms.Label()
        Me.lblRoumuTotal = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.lblROUMUT = New System.Windows.Forms.Label()
        Me.lblTUIKAT = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.lblTTANKA = New System.Windows.Forms.Label()
        Me.lblTGOUKEI = New System.Windows.Forms.Label()
        Me.lblFUKUGOT = New System.Windows.Forms.Label()
        Me.btnDEL = New System.Windows.Forms.Button()
        Me.txtTANI = New System.Windows.Forms.TextBox()
        Me.btnTanka = New System.Windows.Forms.Button()
        Me.txtBIKOU = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.cmbTANI = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtKINGAKU = New System.Windows.Forms.TextBox()
        Me.txtIID = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtKIKAKU = New System.Windows.Forms.TextBox()
        Me.btnListAdd = New System.Windows.Forms.Button()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtSAGYONAME = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtSURYO = New System.Windows.Forms.TextBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.dgTUIKA = New System.Windows.Forms.DataGridView()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.cmbBugakeHosei = New System.Windows.Forms.ComboBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.cmbROUMU = New System.Windows.Forms.ComboBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.txtROUMU = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.txtBUGAKARI = New System.Windows.Forms.TextBox()
        Me.lblROUMU2 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.dgROUMU = New System.Windows.Forms.DataGridView()
        Me.btnCLS2 = New System.Windows.Forms.Button()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.lblROUMUTANKA = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.lblFUKUGO = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.lblTANKA = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtH3 = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtH2 = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtH1 = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.dgFUKUGO = New System.Windows.Forms.DataGridView()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.rbNOT = New System.Windows.Forms.RadioButton()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.rbFUKUGO = New System.Windows.Forms.RadioButton()
        Me.rbROUMU = New System.Windows.Forms.RadioButton()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.lblSSURYO = New System.Windows.Forms.Label()
        Me.lblGENKAR = New System.Windows.Forms.Label()
        Me.lblSURYOR = New System.Windows.Forms.Label()
        Me.lblURINER = New System.Windows.Forms.Label()
        Me.lblURINE = New System.Windows.Forms.Label()
        Me.lblGENKA = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbZMASTER = New System.Windows.Forms.ComboBox()
        Me.cmbBUNRUI2 = New System.Windows.Forms.ComboBox()
        Me.cmbBunrui1 = New System.Windows.Forms.ComboBox()
        Me.lblViewNo = New System.Windows.Forms.Label()
        Me.lblTMPNO = New System.Windows.Forms.Label()
        Me.btnADD = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.DGHLISTALL = New System.Windows.Forms.DataGridView()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ColumnHeader16 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader17 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader18 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader19 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader20 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader21 = New System.Windows.Forms.ColumnHeader()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.lblRowNo = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        CType(Me.dgMITU, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.dgTUIKA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.dgROUMU, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgFUKUGO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.DGHLISTALL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblAUTONO
        '
        Me.lblAUTONO.BackColor = System.Drawing.Color.FloralWhite
        Me.lblAUTONO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAUTONO.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblAUTONO.Location = New System.Drawing.Point(361, 52)
        Me.lblAUTONO.Name = "lblAUTONO"
        Me.lblAUTONO.Size = New System.Drawing.Size(47, 20)
        Me.lblAUTONO.TabIndex = 102
        Me.lblAUTONO.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblAUTONO.Visible = False
        '
        'dgMITU
        '
        Me.dgMITU.AllowUserToAddRows = False
        Me.dgMITU.AllowUserToDeleteRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.LightYellow
        Me.dgMITU.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.dgMITU.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgMITU.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.DarkGoldenrod
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.SeaShell
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgMITU.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgMITU.Location = New System.Drawing.Point(4, 324)
        Me.dgMITU.MultiSelect = False
        Me.dgMITU.Name = "dgMITU"
        Me.dgMITU.RowHeadersVisible = False
        Me.dgMITU.RowTemplate.Height = 21
        Me.dgMITU.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgMITU.Size = New System.Drawing.Size(626, 272)
        Me.dgMITU.TabIndex = 11
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Bisque
        Me.GroupBox1.Controls.Add(Me.chkKKChg)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.lblKENMEIEDA)
        Me.GroupBox1.Controls.Add(Me.btnKenmei)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.ComboBox1)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.lblBUNRUICD)
        Me.GroupBox1.Controls.Add(Me.txtKENMEI)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.lblKENMEIID)
        Me.GroupBox1.Controls.Add(Me.lblROOTNO)
        Me.GroupBox1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(4, -2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(837, 56)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'chkKKChg
        '
        Me.chkKKChg.AutoSize = True
        Me.chkKKChg.Location = New System.Drawing.Point(601, 11)
        Me.chkKKChg.Name = "chkKKChg"
        Me.chkKKChg.Size = New System.Drawing.Size(202, 16)
        Me.chkKKChg.TabIndex = 195
        Me.chkKKChg.Text = "中項目のある大項目を表示しない"
        Me.chkKKChg.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label18.Location = New System.Drawing.Point(113, 13)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(31, 12)
        Me.Label18.TabIndex = 194
        Me.Label18.Text = "枝番"
        '
        'lblKENMEIEDA
        '
        Me.lblKENMEIEDA.BackColor = System.Drawing.Color.White
        Me.lblKENMEIEDA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKENMEIEDA.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKENMEIEDA.Location = New System.Drawing.Point(111, 26)
        Me.lblKENMEIEDA.Name = "lblKENMEIEDA"
        Me.lblKENMEIEDA.Size = New System.Drawing.Size(32, 20)
        Me.lblKENMEIEDA.TabIndex = 193
        Me.lblKENMEIEDA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnKenmei
        '
        Me.btnKenmei.BackColor = System.Drawing.SystemColors.Control
        Me.btnKenmei.Location = New System.Drawing.Point(441, 16)
        Me.btnKenmei.Name = "btnKenmei"
        Me.btnKenmei.Size = New System.Drawing.Size(85, 32)
        Me.btnKenmei.TabIndex = 1
        Me.btnKenmei.Text = "件名変更"
        Me.ToolTip1.SetToolTip(Me.btnKenmei, "見積りをする件名を" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "変更することができます")
        Me.btnKenmei.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label24.Location = New System.Drawing.Point(539, 13)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(57, 12)
        Me.Label24.TabIndex = 141
        Me.Label24.Text = "工事項目"
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownWidth = 380
        Me.ComboBox1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(541, 27)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(287, 20)
        Me.ComboBox1.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.ComboBox1, "登録する工事項目を選択してください")
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(146, 13)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(57, 12)
        Me.Label6.TabIndex = 116
        Me.Label6.Text = "件名名称"
        '
        'lblBUNRUICD
        '
        Me.lblBUNRUICD.BackColor = System.Drawing.SystemColors.Window
        Me.lblBUNRUICD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBUNRUICD.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblBUNRUICD.Location = New System.Drawing.Point(478, 33)
        Me.lblBUNRUICD.Name = "lblBUNRUICD"
        Me.lblBUNRUICD.Size = New System.Drawing.Size(57, 23)
        Me.lblBUNRUICD.TabIndex = 235
        Me.lblBUNRUICD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblBUNRUICD.Visible = False
        '
        'txtKENMEI
        '
        Me.txtKENMEI.BackColor = System.Drawing.SystemColors.Window
        Me.txtKENMEI.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKENMEI.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKENMEI.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtKENMEI.Location = New System.Drawing.Point(148, 27)
        Me.txtKENMEI.MaxLength = 50
        Me.txtKENMEI.Name = "txtKENMEI"
        Me.txtKENMEI.ReadOnly = True
        Me.txtKENMEI.Size = New System.Drawing.Size(287, 19)
        Me.txtKENMEI.TabIndex = 1
        Me.txtKENMEI.TabStop = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.Location = New System.Drawing.Point(6, 13)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(44, 12)
        Me.Label15.TabIndex = 139
        Me.Label15.Text = "件名ID"
        '
        'lblKENMEIID
        '
        Me.lblKENMEIID.BackColor = System.Drawing.Color.White
        Me.lblKENMEIID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKENMEIID.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKENMEIID.Location = New System.Drawing.Point(6, 26)
        Me.lblKENMEIID.Name = "lblKENMEIID"
        Me.lblKENMEIID.Size = New System.Drawing.Size(104, 20)
        Me.lblKENMEIID.TabIndex = 0
        Me.lblKENMEIID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblROOTNO
        '
        Me.lblROOTNO.BackColor = System.Drawing.SystemColors.Window
        Me.lblROOTNO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblROOTNO.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblROOTNO.Location = New System.Drawing.Point(478, 8)
        Me.lblROOTNO.Name = "lblROOTNO"
        Me.lblROOTNO.Size = New System.Drawing.Size(57, 23)
        Me.lblROOTNO.TabIndex = 193
        Me.lblROOTNO.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblROOTNO.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.DimGray
        Me.Label14.Location = New System.Drawing.Point(259, 56)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(103, 12)
        Me.Label14.TabIndex = 134
        Me.Label14.Text = "ｻｰﾊﾞｰ上のｼｽﾃﾑID"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label14.Visible = False
        '
        'lblHTOTAL
        '
        Me.lblHTOTAL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHTOTAL.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHTOTAL.Location = New System.Drawing.Point(398, 618)
        Me.lblHTOTAL.Name = "lblHTOTAL"
        Me.lblHTOTAL.Size = New System.Drawing.Size(335, 19)
        Me.lblHTOTAL.TabIndex = 136
        Me.lblHTOTAL.Text = "         0(　0/　0)"
        Me.lblHTOTAL.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.Location = New System.Drawing.Point(462, 605)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(214, 12)
        Me.Label16.TabIndex = 135
        Me.Label16.Text = "合計金額（内訳合計／補助項目合計）"
        '
        'btnDN
        '
        Me.btnDN.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDN.BackColor = System.Drawing.SystemColors.Control
        Me.btnDN.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnDN.Location = New System.Drawing.Point(638, 463)
        Me.btnDN.Name = "btnDN"
        Me.btnDN.Size = New System.Drawing.Size(28, 23)
        Me.btnDN.TabIndex = 9
        Me.btnDN.Text = "↓"
        Me.btnDN.UseVisualStyleBackColor = True
        '
        'btnUP
        '
        Me.btnUP.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUP.BackColor = System.Drawing.SystemColors.Control
        Me.btnUP.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnUP.Location = New System.Drawing.Point(638, 362)
        Me.btnUP.Name = "btnUP"
        Me.btnUP.Size = New System.Drawing.Size(28, 23)
        Me.btnUP.TabIndex = 8
        Me.btnUP.Text = "↑"
        Me.btnUP.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(632, 408)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(41, 36)
        Me.Label9.TabIndex = 151
        Me.Label9.Text = "表示順" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(行順)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "変更"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnGetMaster
        '
        Me.btnGetMaster.BackColor = System.Drawing.SystemColors.Control
        Me.btnGetMaster.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnGetMaster.Location = New System.Drawing.Point(6, 18)
        Me.btnGetMaster.Name = "btnGetMaster"
        Me.btnGetMaster.Size = New System.Drawing.Size(90, 41)
        Me.btnGetMaster.TabIndex = 3
        Me.btnGetMaster.Text = "データ選択" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ウインドウ表示"
        Me.ToolTip1.SetToolTip(Me.btnGetMaster, "データ選択フォームを開きます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.btnGetMaster.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Moccasin
        Me.GroupBox3.Controls.Add(Me.btnExpr)
        Me.GroupBox3.Controls.Add(Me.txtSearch)
        Me.GroupBox3.Controls.Add(Me.Label48)
        Me.GroupBox3.Controls.Add(Me.lblSMode)
        Me.GroupBox3.Controls.Add(Me.Label44)
        Me.GroupBox3.Controls.Add(Me.TabControl1)
        Me.GroupBox3.Controls.Add(Me.lblSSURYO)
        Me.GroupBox3.Controls.Add(Me.lblGENKAR)
        Me.GroupBox3.Controls.Add(Me.lblSURYOR)
        Me.GroupBox3.Controls.Add(Me.lblURINER)
        Me.GroupBox3.Controls.Add(Me.lblURINE)
        Me.GroupBox3.Controls.Add(Me.lblGENKA)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.btnGetMaster)
        Me.GroupBox3.Controls.Add(Me.cmbZMASTER)
        Me.GroupBox3.Controls.Add(Me.cmbBUNRUI2)
        Me.GroupBox3.Controls.Add(Me.cmbBunrui1)
        Me.GroupBox3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(4, 59)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(838, 247)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "見積り登録内容"
        '
        'btnExpr
        '
        Me.btnExpr.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnExpr.Image = My.Resources.Resource1.kensaku
        Me.btnExpr.Location = New System.Drawing.Point(107, 36)
        Me.btnExpr.Name = "btnExpr"
        Me.btnExpr.Size = New System.Drawing.Size(59, 23)
        Me.btnExpr.TabIndex = 249
        Me.btnExpr.Text = "検索"
        Me.btnExpr.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnExpr.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnExpr.UseVisualStyleBackColor = True
        '
        'txtSearch
        '
        Me.txtSearch.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSearch.Location = New System.Drawing.Point(107, 16)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(116, 19)
        Me.txtSearch.TabIndex = 248
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label48.Location = New System.Drawing.Point(795, 68)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(33, 12)
        Me.Label48.TabIndex = 247
        Me.Label48.Text = "です。"
        '
        'lblSMode
        '
        Me.lblSMode.BackColor = System.Drawing.Color.Snow
        Me.lblSMode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSMode.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSMode.ForeColor = System.Drawing.Color.MediumSeaGreen
        Me.lblSMode.Location = New System.Drawing.Point(664, 63)
        Me.lblSMode.Name = "lblSMode"
        Me.lblSMode.Size = New System.Drawing.Size(120, 21)
        Me.lblSMode.TabIndex = 246
        Me.lblSMode.Text = "労務費追加モード"
        Me.lblSMode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label44.Location = New System.Drawing.Point(553, 68)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(101, 12)
        Me.Label44.TabIndex = 245
        Me.Label44.Text = "現在の集計モードは"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(2, 65)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(830, 176)
        Me.TabControl1.TabIndex = 5
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Moccasin
        Me.TabPage1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage1.Controls.Add(Me.Label49)
        Me.TabPage1.Controls.Add(Me.cmbBesshi)
        Me.TabPage1.Controls.Add(Me.Label40)
        Me.TabPage1.Controls.Add(Me.Label35)
        Me.TabPage1.Controls.Add(Me.Label23)
        Me.TabPage1.Controls.Add(Me.Label17)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Controls.Add(Me.lblTuikaTotal)
        Me.TabPage1.Controls.Add(Me.lblRoumuTotal)
        Me.TabPage1.Controls.Add(Me.Label19)
        Me.TabPage1.Controls.Add(Me.lblROUMUT)
        Me.TabPage1.Controls.Add(Me.lblTUIKAT)
        Me.TabPage1.Controls.Add(Me.Label47)
        Me.TabPage1.Controls.Add(Me.Label45)
        Me.TabPage1.Controls.Add(Me.lblTTANKA)
        Me.TabPage1.Controls.Add(Me.lblTGOUKEI)
        Me.TabPage1.Controls.Add(Me.lblFUKUGOT)
        Me.TabPage1.Controls.Add(Me.btnDEL)
        Me.TabPage1.Controls.Add(Me.txtTANI)
        Me.TabPage1.Controls.Add(Me.btnTanka)
        Me.TabPage1.Controls.Add(Me.txtBIKOU)
        Me.TabPage1.Controls.Add(Me.Label29)
        Me.TabPage1.Controls.Add(Me.cmbTANI)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.txtKINGAKU)
        Me.TabPage1.Controls.Add(Me.txtIID)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.txtKIKAKU)
        Me.TabPage1.Controls.Add(Me.btnListAdd)
        Me.TabPage1.Controls.Add(Me.btnClear)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.txtSAGYONAME)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.txtSURYO)
        Me.TabPage1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(822, 150)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "基本見積り情報"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label49.Location = New System.Drawing.Point(206, 9)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(70, 12)
        Me.Label49.TabIndex = 301
        Me.Label49.Text = "別紙参照先"
        '
        'cmbBesshi
        '
        Me.cmbBesshi.FormattingEnabled = True
        Me.cmbBesshi.Location = New System.Drawing.Point(206, 24)
        Me.cmbBesshi.Name = "cmbBesshi"
        Me.cmbBesshi.Size = New System.Drawing.Size(121, 21)
        Me.cmbBesshi.TabIndex = 300
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label40.Location = New System.Drawing.Point(536, 94)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(96, 12)
        Me.Label40.TabIndex = 299
        Me.Label40.Text = "付属品追加費用"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label35.Location = New System.Drawing.Point(575, 72)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(57, 12)
        Me.Label35.TabIndex = 298
        Me.Label35.Text = "労務費用"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label23.Location = New System.Drawing.Point(574, 49)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(57, 12)
        Me.Label23.TabIndex = 297
        Me.Label23.Text = "複合単価"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(730, 95)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(21, 13)
        Me.Label17.TabIndex = 296
        Me.Label17.Text = ">>"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(730, 72)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(21, 13)
        Me.Label13.TabIndex = 295
        Me.Label13.Text = ">>"
        '
        'lblTuikaTotal
        '
        Me.lblTuikaTotal.BackColor = System.Drawing.Color.Transparent
        Me.lblTuikaTotal.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTuikaTotal.ForeColor = System.Drawing.Color.Black
        Me.lblTuikaTotal.Location = New System.Drawing.Point(736, 90)
        Me.lblTuikaTotal.Name = "lblTuikaTotal"
        Me.lblTuikaTotal.Size = New System.Drawing.Size(78, 20)
        Me.lblTuikaTotal.TabIndex = 293
        Me.lblTuikaTotal.Text = "0,000"
        Me.lblTuikaTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRoumuTotal
        '
        Me.lblRoumuTotal.BackColor = System.Drawing.Color.Transparent
        Me.lblRoumuTotal.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRoumuTotal.ForeColor = System.Drawing.Color.Black
        Me.lblRoumuTotal.Location = New System.Drawing.Point(736, 67)
        Me.lblRoumuTotal.Name = "lblRoumuTotal"
        Me.lblRoumuTotal.Size = New System.Drawing.Size(78, 20)
        Me.lblRoumuTotal.TabIndex = 292
        Me.lblRoumuTotal.Text = "0,000"
        Me.lblRoumuTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label19.Location = New System.Drawing.Point(741, 50)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(73, 13)
        Me.Label19.TabIndex = 294
        Me.Label19.Text = "-追加合計-"
        '
        'lblROUMUT
        '
        Me.lblROUMUT.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblROUMUT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblROUMUT.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblROUMUT.ForeColor = System.Drawing.Color.DimGray
        Me.lblROUMUT.Location = New System.Drawing.Point(635, 68)
        Me.lblROUMUT.Name = "lblROUMUT"
        Me.lblROUMUT.Size = New System.Drawing.Size(95, 20)
        Me.lblROUMUT.TabIndex = 283
        Me.lblROUMUT.Text = "0,000"
        Me.lblROUMUT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTUIKAT
        '
        Me.lblTUIKAT.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblTUIKAT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTUIKAT.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTUIKAT.ForeColor = System.Drawing.Color.DimGray
        Me.lblTUIKAT.Location = New System.Drawing.Point(635, 90)
        Me.lblTUIKAT.Name = "lblTUIKAT"
        Me.lblTUIKAT.Size = New System.Drawing.Size(95, 20)
        Me.lblTUIKAT.TabIndex = 261
        Me.lblTUIKAT.Text = "0,000"
        Me.lblTUIKAT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label47.Location = New System.Drawing.Point(337, 123)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(57, 12)
        Me.Label47.TabIndex = 289
        Me.Label47.Text = "登録合計"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label45.Location = New System.Drawing.Point(337, 96)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(57, 12)
        Me.Label45.TabIndex = 288
        Me.Label45.Text = "登録単価"
        '
        'lblTTANKA
        '
        Me.lblTTANKA.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTTANKA.ForeColor = System.Drawing.Color.Black
        Me.lblTTANKA.Location = New System.Drawing.Point(397, 92)
        Me.lblTTANKA.Name = "lblTTANKA"
        Me.lblTTANKA.Size = New System.Drawing.Size(111, 20)
        Me.lblTTANKA.TabIndex = 287
        Me.lblTTANKA.Text = "0,000"
        Me.lblTTANKA.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTGOUKEI
        '
        Me.lblTGOUKEI.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTGOUKEI.ForeColor = System.Drawing.Color.DimGray
        Me.lblTGOUKEI.Location = New System.Drawing.Point(397, 119)
        Me.lblTGOUKEI.Name = "lblTGOUKEI"
        Me.lblTGOUKEI.Size = New System.Drawing.Size(111, 20)
        Me.lblTGOUKEI.TabIndex = 286
        Me.lblTGOUKEI.Text = "0,000"
        Me.lblTGOUKEI.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFUKUGOT
        '
        Me.lblFUKUGOT.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblFUKUGOT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFUKUGOT.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFUKUGOT.ForeColor = System.Drawing.Color.DimGray
        Me.lblFUKUGOT.Location = New System.Drawing.Point(635, 45)
        Me.lblFUKUGOT.Name = "lblFUKUGOT"
        Me.lblFUKUGOT.Size = New System.Drawing.Size(95, 20)
        Me.lblFUKUGOT.TabIndex = 259
        Me.lblFUKUGOT.Text = "0,000"
        Me.lblFUKUGOT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnDEL
        '
        Me.btnDEL.BackColor = System.Drawing.Color.MistyRose
        Me.btnDEL.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnDEL.ForeColor = System.Drawing.Color.Maroon
        Me.btnDEL.Location = New System.Drawing.Point(743, 114)
        Me.btnDEL.Name = "btnDEL"
        Me.btnDEL.Size = New System.Drawing.Size(70, 30)
        Me.btnDEL.TabIndex = 9
        Me.btnDEL.TabStop = False
        Me.btnDEL.Text = "×削除"
        Me.btnDEL.UseVisualStyleBackColor = False
        '
        'txtTANI
        '
        Me.txtTANI.BackColor = System.Drawing.Color.FloralWhite
        Me.txtTANI.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTANI.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTANI.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTANI.Location = New System.Drawing.Point(397, 36)
        Me.txtTANI.MaxLength = 50
        Me.txtTANI.Name = "txtTANI"
        Me.txtTANI.Size = New System.Drawing.Size(39, 19)
        Me.txtTANI.TabIndex = 279
        Me.txtTANI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnTanka
        '
        Me.btnTanka.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTanka.Location = New System.Drawing.Point(115, 16)
        Me.btnTanka.Name = "btnTanka"
        Me.btnTanka.Size = New System.Drawing.Size(83, 30)
        Me.btnTanka.TabIndex = 1
        Me.btnTanka.Text = "別単価表示"
        Me.ToolTip1.SetToolTip(Me.btnTanka, "単価のみ別に登録参照できます。")
        Me.btnTanka.UseVisualStyleBackColor = True
        '
        'txtBIKOU
        '
        Me.txtBIKOU.BackColor = System.Drawing.Color.FloralWhite
        Me.txtBIKOU.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBIKOU.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtBIKOU.Location = New System.Drawing.Point(542, 7)
        Me.txtBIKOU.MaxLength = 1024
        Me.txtBIKOU.Multiline = True
        Me.txtBIKOU.Name = "txtBIKOU"
        Me.txtBIKOU.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBIKOU.Size = New System.Drawing.Size(272, 34)
        Me.txtBIKOU.TabIndex = 6
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label29.Location = New System.Drawing.Point(512, 10)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(31, 12)
        Me.Label29.TabIndex = 278
        Me.Label29.Text = "備考"
        '
        'cmbTANI
        '
        Me.cmbTANI.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbTANI.FormattingEnabled = True
        Me.cmbTANI.Items.AddRange(New Object() {"式", "ｍ2", "ｍ3", "ｍ", "ヵ所", "台", "日", "ｔ", "基", "個"})
        Me.cmbTANI.Location = New System.Drawing.Point(438, 36)
        Me.cmbTANI.Name = "cmbTANI"
        Me.cmbTANI.Size = New System.Drawing.Size(51, 20)
        Me.cmbTANI.TabIndex = 267
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(363, 39)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(31, 12)
        Me.Label11.TabIndex = 276
        Me.Label11.Text = "単位"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(14, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 12)
        Me.Label1.TabIndex = 275
        Me.Label1.Text = "データID"
        '
        'txtKINGAKU
        '
        Me.txtKINGAKU.BackColor = System.Drawing.Color.FloralWhite
        Me.txtKINGAKU.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKINGAKU.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtKINGAKU.Location = New System.Drawing.Point(397, 64)
        Me.txtKINGAKU.MaxLength = 15
        Me.txtKINGAKU.Name = "txtKINGAKU"
        Me.txtKINGAKU.Size = New System.Drawing.Size(79, 19)
        Me.txtKINGAKU.TabIndex = 5
        Me.txtKINGAKU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtIID
        '
        Me.txtIID.BackColor = System.Drawing.Color.MintCream
        Me.txtIID.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtIID.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtIID.Location = New System.Drawing.Point(15, 23)
        Me.txtIID.MaxLength = 30
        Me.txtIID.Name = "txtIID"
        Me.txtIID.Size = New System.Drawing.Size(96, 19)
        Me.txtIID.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(13, 94)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(97, 12)
        Me.Label3.TabIndex = 274
        Me.Label3.Text = "規格（変更可能）"
        '
        'txtKIKAKU
        '
        Me.txtKIKAKU.BackColor = System.Drawing.Color.FloralWhite
        Me.txtKIKAKU.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKIKAKU.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtKIKAKU.Location = New System.Drawing.Point(15, 107)
        Me.txtKIKAKU.MaxLength = 1024
        Me.txtKIKAKU.Multiline = True
        Me.txtKIKAKU.Name = "txtKIKAKU"
        Me.txtKIKAKU.Size = New System.Drawing.Size(312, 36)
        Me.txtKIKAKU.TabIndex = 3
        '
        'btnListAdd
        '
        Me.btnListAdd.BackColor = System.Drawing.SystemColors.Control
        Me.btnListAdd.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnListAdd.ForeColor = System.Drawing.Color.DarkBlue
        Me.btnListAdd.Location = New System.Drawing.Point(544, 114)
        Me.btnListAdd.Name = "btnListAdd"
        Me.btnListAdd.Size = New System.Drawing.Size(103, 30)
        Me.btnListAdd.TabIndex = 7
        Me.btnListAdd.Text = "見積り登録"
        Me.btnListAdd.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.SystemColors.Control
        Me.btnClear.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClear.ForeColor = System.Drawing.Color.Brown
        Me.btnClear.Image = CType(resources1.GetObject("btnClear.Image"), System.Drawing.Image)
        Me.btnClear.Location = New System.Drawing.Point(661, 114)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(70, 30)
        Me.btnClear.TabIndex = 8
        Me.btnClear.TabStop = False
        Me.btnClear.Text = "クリア"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(11, 53)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(97, 12)
        Me.Label7.TabIndex = 271
        Me.Label7.Text = "名称（変更可能）"
        '
        'txtSAGYONAME
        '
        Me.txtSAGYONAME.BackColor = System.Drawing.Color.FloralWhite
        Me.txtSAGYONAME.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSAGYONAME.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtSAGYONAME.Location = New System.Drawing.Point(14, 67)
        Me.txtSAGYONAME.MaxLength = 512
        Me.txtSAGYONAME.Name = "txtSAGYONAME"
        Me.txtSAGYONAME.Size = New System.Drawing.Size(313, 19)
        Me.txtSAGYONAME.TabIndex = 2
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(363, 68)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(31, 12)
        Me.Label8.TabIndex = 270
        Me.Label8.Text = "単価"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(363, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(31, 12)
        Me.Label4.TabIndex = 269
        Me.Label4.Text = "数量"
        '
        'txtSURYO
        '
        Me.txtSURYO.BackColor = System.Drawing.Color.FloralWhite
        Me.txtSURYO.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSURYO.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtSURYO.Location = New System.Drawing.Point(397, 9)
        Me.txtSURYO.MaxLength = 15
        Me.txtSURYO.Name = "txtSURYO"
        Me.txtSURYO.Size = New System.Drawing.Size(79, 19)
        Me.txtSURYO.TabIndex = 4
        Me.txtSURYO.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.AntiqueWhite
        Me.TabPage3.Controls.Add(Me.GroupBox6)
        Me.TabPage3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(822, 150)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "追加情報"
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.Moccasin
        Me.GroupBox6.Controls.Add(Me.dgTUIKA)
        Me.GroupBox6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox6.ForeColor = System.Drawing.Color.Black
        Me.GroupBox6.Location = New System.Drawing.Point(3, 6)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(812, 141)
        Me.GroupBox6.TabIndex = 258
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "チェック付きの行を登録します"
        '
        'dgTUIKA
        '
        Me.dgTUIKA.AllowUserToAddRows = False
        DataGridViewCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgTUIKA.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle
        Me.dgTUIKA.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgTUIKA.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgTUIKA.Location = New System.Drawing.Point(6, 15)
        Me.dgTUIKA.Name = "dgTUIKA"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgTUIKA.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgTUIKA.RowHeadersVisible = False
        Me.dgTUIKA.RowTemplate.Height = 21
        Me.dgTUIKA.Size = New System.Drawing.Size(800, 120)
        Me.dgTUIKA.TabIndex = 304
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.Wheat
        Me.TabPage2.Controls.Add(Me.cmbBugakeHosei)
        Me.TabPage2.Controls.Add(Me.Label42)
        Me.TabPage2.Controls.Add(Me.cmbROUMU)
        Me.TabPage2.Controls.Add(Me.Label52)
        Me.TabPage2.Controls.Add(Me.Label53)
        Me.TabPage2.Controls.Add(Me.txtROUMU)
        Me.TabPage2.Controls.Add(Me.Label54)
        Me.TabPage2.Controls.Add(Me.txtBUGAKARI)
        Me.TabPage2.Controls.Add(Me.lblROUMU2)
        Me.TabPage2.Controls.Add(Me.Label43)
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Controls.Add(Me.btnCLS2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(822, 150)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "労務歩掛情報"
        '
        'cmbBugakeHosei
        '
        Me.cmbBugakeHosei.FormattingEnabled = True
        Me.cmbBugakeHosei.Items.AddRange(New Object() {"1.0:通常作業・管内など", "0.8:隠ぺい、トラフ・ダクト・ピットなど", "0.9:PF、FEP管内など", "1.1:難所作業など", "1.2:ケーブルラックなど", "1.5:高所作業など", "2.0:サドル止めなど"})
        Me.cmbBugakeHosei.Location = New System.Drawing.Point(674, 36)
        Me.cmbBugakeHosei.Name = "cmbBugakeHosei"
        Me.cmbBugakeHosei.Size = New System.Drawing.Size(132, 20)
        Me.cmbBugakeHosei.TabIndex = 322
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label42.Location = New System.Drawing.Point(732, 65)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(57, 12)
        Me.Label42.TabIndex = 321
        Me.Label42.Text = "計算単価"
        '
        'cmbROUMU
        '
        Me.cmbROUMU.FormattingEnabled = True
        Me.cmbROUMU.Location = New System.Drawing.Point(604, 80)
        Me.cmbROUMU.Name = "cmbROUMU"
        Me.cmbROUMU.Size = New System.Drawing.Size(124, 20)
        Me.cmbROUMU.TabIndex = 318
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label52.Location = New System.Drawing.Point(602, 65)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(84, 12)
        Me.Label52.TabIndex = 308
        Me.Label52.Text = "労務単価リスト"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label53.Location = New System.Drawing.Point(672, 21)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(44, 12)
        Me.Label53.TabIndex = 307
        Me.Label53.Text = "補正値"
        '
        'txtROUMU
        '
        Me.txtROUMU.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtROUMU.Location = New System.Drawing.Point(734, 80)
        Me.txtROUMU.Name = "txtROUMU"
        Me.txtROUMU.Size = New System.Drawing.Size(72, 19)
        Me.txtROUMU.TabIndex = 304
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label54.Location = New System.Drawing.Point(602, 21)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(40, 12)
        Me.Label54.TabIndex = 305
        Me.Label54.Text = "歩掛り"
        '
        'txtBUGAKARI
        '
        Me.txtBUGAKARI.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBUGAKARI.Location = New System.Drawing.Point(604, 36)
        Me.txtBUGAKARI.Name = "txtBUGAKARI"
        Me.txtBUGAKARI.Size = New System.Drawing.Size(60, 19)
        Me.txtBUGAKARI.TabIndex = 303
        '
        'lblROUMU2
        '
        Me.lblROUMU2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblROUMU2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblROUMU2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblROUMU2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblROUMU2.Location = New System.Drawing.Point(693, 113)
        Me.lblROUMU2.Name = "lblROUMU2"
        Me.lblROUMU2.Size = New System.Drawing.Size(113, 28)
        Me.lblROUMU2.TabIndex = 291
        Me.lblROUMU2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label43.Location = New System.Drawing.Point(604, 121)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(83, 12)
        Me.Label43.TabIndex = 290
        Me.Label43.Text = "登録労務単価"
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.GroupBox4.Controls.Add(Me.dgROUMU)
        Me.GroupBox4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox4.ForeColor = System.Drawing.Color.Black
        Me.GroupBox4.Location = New System.Drawing.Point(3, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(579, 141)
        Me.GroupBox4.TabIndex = 257
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "チェック付きのデータを右に表示します"
        '
        'dgROUMU
        '
        Me.dgROUMU.AllowUserToAddRows = False
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgROUMU.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.dgROUMU.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgROUMU.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgROUMU.Location = New System.Drawing.Point(6, 15)
        Me.dgROUMU.Name = "dgROUMU"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgROUMU.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgROUMU.RowHeadersVisible = False
        Me.dgROUMU.RowTemplate.Height = 21
        Me.dgROUMU.Size = New System.Drawing.Size(567, 120)
        Me.dgROUMU.TabIndex = 290
        '
        'btnCLS2
        '
        Me.btnCLS2.BackColor = System.Drawing.Color.LemonChiffon
        Me.btnCLS2.Image = My.Resources.Resource1.cmbClear
        Me.btnCLS2.Location = New System.Drawing.Point(795, 3)
        Me.btnCLS2.Name = "btnCLS2"
        Me.btnCLS2.Size = New System.Drawing.Size(24, 23)
        Me.btnCLS2.TabIndex = 320
        Me.btnCLS2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnCLS2, "入力内容をクリアします")
        Me.btnCLS2.UseVisualStyleBackColor = False
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.Wheat
        Me.TabPage4.Controls.Add(Me.Label20)
        Me.TabPage4.Controls.Add(Me.Label39)
        Me.TabPage4.Controls.Add(Me.lblROUMUTANKA)
        Me.TabPage4.Controls.Add(Me.Label41)
        Me.TabPage4.Controls.Add(Me.lblFUKUGO)
        Me.TabPage4.Controls.Add(Me.Label36)
        Me.TabPage4.Controls.Add(Me.lbl3)
        Me.TabPage4.Controls.Add(Me.lbl2)
        Me.TabPage4.Controls.Add(Me.lbl1)
        Me.TabPage4.Controls.Add(Me.Label25)
        Me.TabPage4.Controls.Add(Me.lblTANKA)
        Me.TabPage4.Controls.Add(Me.Label27)
        Me.TabPage4.Controls.Add(Me.Label28)
        Me.TabPage4.Controls.Add(Me.Label30)
        Me.TabPage4.Controls.Add(Me.Label31)
        Me.TabPage4.Controls.Add(Me.Label32)
        Me.TabPage4.Controls.Add(Me.txtH3)
        Me.TabPage4.Controls.Add(Me.Label33)
        Me.TabPage4.Controls.Add(Me.txtH2)
        Me.TabPage4.Controls.Add(Me.Label34)
        Me.TabPage4.Controls.Add(Me.txtH1)
        Me.TabPage4.Controls.Add(Me.GroupBox2)
        Me.TabPage4.Controls.Add(Me.Button4)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(822, 150)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "複合単価情報"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(669, 123)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(17, 12)
        Me.Label20.TabIndex = 309
        Me.Label20.Text = ">>"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.ForeColor = System.Drawing.Color.Red
        Me.Label39.Location = New System.Drawing.Point(684, 30)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(130, 24)
        Me.Label39.TabIndex = 307
        Me.Label39.Text = "※テキストボックスの内容を" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "登録します"
        '
        'lblROUMUTANKA
        '
        Me.lblROUMUTANKA.BackColor = System.Drawing.Color.Snow
        Me.lblROUMUTANKA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblROUMUTANKA.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblROUMUTANKA.Location = New System.Drawing.Point(693, 74)
        Me.lblROUMUTANKA.Name = "lblROUMUTANKA"
        Me.lblROUMUTANKA.Size = New System.Drawing.Size(98, 22)
        Me.lblROUMUTANKA.TabIndex = 306
        Me.lblROUMUTANKA.Text = "0"
        Me.lblROUMUTANKA.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(691, 61)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(84, 12)
        Me.Label41.TabIndex = 305
        Me.Label41.Text = "計算する労務費"
        '
        'lblFUKUGO
        '
        Me.lblFUKUGO.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblFUKUGO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFUKUGO.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFUKUGO.Location = New System.Drawing.Point(693, 116)
        Me.lblFUKUGO.Name = "lblFUKUGO"
        Me.lblFUKUGO.Size = New System.Drawing.Size(98, 23)
        Me.lblFUKUGO.TabIndex = 304
        Me.lblFUKUGO.Text = "0"
        Me.lblFUKUGO.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label36.Location = New System.Drawing.Point(693, 101)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(63, 13)
        Me.Label36.TabIndex = 303
        Me.Label36.Text = "計算結果"
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(612, 134)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(23, 12)
        Me.lbl3.TabIndex = 302
        Me.lbl3.Text = "（0）"
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(611, 90)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(23, 12)
        Me.lbl2.TabIndex = 301
        Me.lbl2.Text = "（0）"
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(612, 49)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(23, 12)
        Me.lbl1.TabIndex = 300
        Me.lbl1.Text = "（0）"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label25.Location = New System.Drawing.Point(592, 32)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(17, 12)
        Me.Label25.TabIndex = 299
        Me.Label25.Text = "×"
        '
        'lblTANKA
        '
        Me.lblTANKA.Location = New System.Drawing.Point(538, 30)
        Me.lblTANKA.Name = "lblTANKA"
        Me.lblTANKA.Size = New System.Drawing.Size(57, 16)
        Me.lblTANKA.TabIndex = 298
        Me.lblTANKA.Text = "----"
        Me.lblTANKA.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label27.Location = New System.Drawing.Point(524, 116)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(85, 12)
        Me.Label27.TabIndex = 296
        Me.Label27.Text = "②＋(労務費)×"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label28.Location = New System.Drawing.Point(666, 73)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(17, 12)
        Me.Label28.TabIndex = 295
        Me.Label28.Text = "②"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label30.Location = New System.Drawing.Point(580, 71)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(29, 12)
        Me.Label30.TabIndex = 294
        Me.Label30.Text = "①×"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label31.Location = New System.Drawing.Point(666, 34)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(17, 12)
        Me.Label31.TabIndex = 293
        Me.Label31.Text = "①"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label32.Location = New System.Drawing.Point(528, 60)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(57, 12)
        Me.Label32.TabIndex = 292
        Me.Label32.Text = "雑材料率"
        '
        'txtH3
        '
        Me.txtH3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtH3.Location = New System.Drawing.Point(609, 112)
        Me.txtH3.Name = "txtH3"
        Me.txtH3.Size = New System.Drawing.Size(53, 19)
        Me.txtH3.TabIndex = 290
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label33.Location = New System.Drawing.Point(528, 101)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(70, 12)
        Me.Label33.TabIndex = 291
        Me.Label33.Text = "労務割増率"
        '
        'txtH2
        '
        Me.txtH2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtH2.Location = New System.Drawing.Point(609, 68)
        Me.txtH2.Name = "txtH2"
        Me.txtH2.Size = New System.Drawing.Size(53, 19)
        Me.txtH2.TabIndex = 288
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label34.Location = New System.Drawing.Point(527, 14)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(116, 12)
        Me.Label34.TabIndex = 289
        Me.Label34.Text = "数量割増・付属品率"
        '
        'txtH1
        '
        Me.txtH1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtH1.Location = New System.Drawing.Point(609, 29)
        Me.txtH1.Name = "txtH1"
        Me.txtH1.Size = New System.Drawing.Size(53, 19)
        Me.txtH1.TabIndex = 287
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.GroupBox2.Controls.Add(Me.dgFUKUGO)
        Me.GroupBox2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(3, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(518, 142)
        Me.GroupBox2.TabIndex = 283
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "チェック付きのデータを右に表示します"
        '
        'dgFUKUGO
        '
        Me.dgFUKUGO.AllowUserToAddRows = False
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgFUKUGO.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.dgFUKUGO.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgFUKUGO.DefaultCellStyle = DataGridViewCellStyle8
        Me.dgFUKUGO.Location = New System.Drawing.Point(6, 15)
        Me.dgFUKUGO.Name = "dgFUKUGO"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgFUKUGO.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.dgFUKUGO.RowHeadersVisible = False
        Me.dgFUKUGO.RowTemplate.Height = 21
        Me.dgFUKUGO.Size = New System.Drawing.Size(506, 120)
        Me.dgFUKUGO.TabIndex = 290
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.LemonChiffon
        Me.Button4.Image = My.Resources.Resource1.cmbClear
        Me.Button4.Location = New System.Drawing.Point(795, 3)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(24, 23)
        Me.Button4.TabIndex = 308
        Me.Button4.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Button4, "入力内容をクリアします")
        Me.Button4.UseVisualStyleBackColor = False
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.Khaki
        Me.TabPage5.Controls.Add(Me.GroupBox8)
        Me.TabPage5.Controls.Add(Me.GroupBox7)
        Me.TabPage5.Controls.Add(Me.GroupBox5)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(822, 150)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "設定"
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.GroupBox8.Controls.Add(Me.rbNOT)
        Me.GroupBox8.Controls.Add(Me.Label46)
        Me.GroupBox8.Controls.Add(Me.rbFUKUGO)
        Me.GroupBox8.Controls.Add(Me.rbROUMU)
        Me.GroupBox8.Location = New System.Drawing.Point(558, 20)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(246, 116)
        Me.GroupBox8.TabIndex = 290
        Me.GroupBox8.TabStop = False
        '
        'rbNOT
        '
        Me.rbNOT.AutoSize = True
        Me.rbNOT.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbNOT.Location = New System.Drawing.Point(42, 94)
        Me.rbNOT.Name = "rbNOT"
        Me.rbNOT.Size = New System.Drawing.Size(177, 16)
        Me.rbNOT.TabIndex = 290
        Me.rbNOT.Text = "未使用（登録内容のみ表示）"
        Me.rbNOT.UseVisualStyleBackColor = True
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(5, 13)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(238, 36)
        Me.Label46.TabIndex = 289
        Me.Label46.Text = "複合単価での集計と、労務費・付属品などを" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "使用する集計方法を切り替え出来ます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※" & _
            "現在登録している工事項目で有効になります。"
        '
        'rbFUKUGO
        '
        Me.rbFUKUGO.AutoSize = True
        Me.rbFUKUGO.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbFUKUGO.Location = New System.Drawing.Point(42, 56)
        Me.rbFUKUGO.Name = "rbFUKUGO"
        Me.rbFUKUGO.Size = New System.Drawing.Size(106, 16)
        Me.rbFUKUGO.TabIndex = 243
        Me.rbFUKUGO.Text = "複合単価モード"
        Me.rbFUKUGO.UseVisualStyleBackColor = True
        '
        'rbROUMU
        '
        Me.rbROUMU.AutoSize = True
        Me.rbROUMU.Checked = True
        Me.rbROUMU.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbROUMU.Location = New System.Drawing.Point(42, 75)
        Me.rbROUMU.Name = "rbROUMU"
        Me.rbROUMU.Size = New System.Drawing.Size(165, 16)
        Me.rbROUMU.TabIndex = 244
        Me.rbROUMU.TabStop = True
        Me.rbROUMU.Text = "労務費・付属品追加モード"
        Me.rbROUMU.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.GroupBox7.Controls.Add(Me.Label26)
        Me.GroupBox7.Controls.Add(Me.Button1)
        Me.GroupBox7.Location = New System.Drawing.Point(288, 20)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(246, 116)
        Me.GroupBox7.TabIndex = 289
        Me.GroupBox7.TabStop = False
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(13, 15)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(227, 36)
        Me.Label26.TabIndex = 289
        Me.Label26.Text = "インターネット上のサーバーに登録されている" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "補助項目データをダウンロードします。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "有料会員登録時のIDとパスワードが必要です。"
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.DarkViolet
        Me.Button1.Location = New System.Drawing.Point(72, 69)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(106, 23)
        Me.Button1.TabIndex = 288
        Me.Button1.Text = "eデータWeb"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Controls.Add(Me.Button3)
        Me.GroupBox5.Location = New System.Drawing.Point(22, 20)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(246, 116)
        Me.GroupBox5.TabIndex = 288
        Me.GroupBox5.TabStop = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(8, 17)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(234, 24)
        Me.Label12.TabIndex = 287
        Me.Label12.Text = "選択中の材料・作業IDで" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "補助項目を作成／修正するフォームを開きます。"
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.SaddleBrown
        Me.Button3.Location = New System.Drawing.Point(71, 69)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(106, 23)
        Me.Button3.TabIndex = 286
        Me.Button3.Text = "補助項目編集"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'lblSSURYO
        '
        Me.lblSSURYO.AutoSize = True
        Me.lblSSURYO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSSURYO.Location = New System.Drawing.Point(676, 7)
        Me.lblSSURYO.Name = "lblSSURYO"
        Me.lblSSURYO.Size = New System.Drawing.Size(16, 14)
        Me.lblSSURYO.TabIndex = 242
        Me.lblSSURYO.Text = "　"
        Me.lblSSURYO.Visible = False
        '
        'lblGENKAR
        '
        Me.lblGENKAR.AutoSize = True
        Me.lblGENKAR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGENKAR.Location = New System.Drawing.Point(624, 7)
        Me.lblGENKAR.Name = "lblGENKAR"
        Me.lblGENKAR.Size = New System.Drawing.Size(16, 14)
        Me.lblGENKAR.TabIndex = 240
        Me.lblGENKAR.Text = "　"
        Me.lblGENKAR.Visible = False
        '
        'lblSURYOR
        '
        Me.lblSURYOR.AutoSize = True
        Me.lblSURYOR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSURYOR.Location = New System.Drawing.Point(721, 8)
        Me.lblSURYOR.Name = "lblSURYOR"
        Me.lblSURYOR.Size = New System.Drawing.Size(16, 14)
        Me.lblSURYOR.TabIndex = 241
        Me.lblSURYOR.Text = "　"
        Me.lblSURYOR.Visible = False
        '
        'lblURINER
        '
        Me.lblURINER.AutoSize = True
        Me.lblURINER.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblURINER.Location = New System.Drawing.Point(699, 8)
        Me.lblURINER.Name = "lblURINER"
        Me.lblURINER.Size = New System.Drawing.Size(16, 14)
        Me.lblURINER.TabIndex = 238
        Me.lblURINER.Text = "　"
        Me.lblURINER.Visible = False
        '
        'lblURINE
        '
        Me.lblURINE.AutoSize = True
        Me.lblURINE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblURINE.Location = New System.Drawing.Point(604, 8)
        Me.lblURINE.Name = "lblURINE"
        Me.lblURINE.Size = New System.Drawing.Size(16, 14)
        Me.lblURINE.TabIndex = 237
        Me.lblURINE.Text = "　"
        Me.lblURINE.Visible = False
        '
        'lblGENKA
        '
        Me.lblGENKA.AutoSize = True
        Me.lblGENKA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGENKA.Location = New System.Drawing.Point(656, 7)
        Me.lblGENKA.Name = "lblGENKA"
        Me.lblGENKA.Size = New System.Drawing.Size(16, 14)
        Me.lblGENKA.TabIndex = 239
        Me.lblGENKA.Text = "　"
        Me.lblGENKA.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(227, 43)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(70, 12)
        Me.Label10.TabIndex = 234
        Me.Label10.Text = "名称／規格"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(476, 18)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(44, 12)
        Me.Label5.TabIndex = 233
        Me.Label5.Text = "小分類"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(253, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 12)
        Me.Label2.TabIndex = 232
        Me.Label2.Text = "大分類"
        '
        'cmbZMASTER
        '
        Me.cmbZMASTER.DropDownHeight = 200
        Me.cmbZMASTER.DropDownWidth = 450
        Me.cmbZMASTER.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbZMASTER.FormattingEnabled = True
        Me.cmbZMASTER.IntegralHeight = False
        Me.cmbZMASTER.Location = New System.Drawing.Point(299, 39)
        Me.cmbZMASTER.Name = "cmbZMASTER"
        Me.cmbZMASTER.Size = New System.Drawing.Size(529, 20)
        Me.cmbZMASTER.TabIndex = 2
        '
        'cmbBUNRUI2
        '
        Me.cmbBUNRUI2.DropDownWidth = 300
        Me.cmbBUNRUI2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbBUNRUI2.FormattingEnabled = True
        Me.cmbBUNRUI2.Location = New System.Drawing.Point(523, 15)
        Me.cmbBUNRUI2.Name = "cmbBUNRUI2"
        Me.cmbBUNRUI2.Size = New System.Drawing.Size(305, 20)
        Me.cmbBUNRUI2.TabIndex = 1
        '
        'cmbBunrui1
        '
        Me.cmbBunrui1.DropDownWidth = 300
        Me.cmbBunrui1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbBunrui1.FormattingEnabled = True
        Me.cmbBunrui1.Location = New System.Drawing.Point(299, 15)
        Me.cmbBunrui1.Name = "cmbBunrui1"
        Me.cmbBunrui1.Size = New System.Drawing.Size(162, 20)
        Me.cmbBunrui1.TabIndex = 0
        '
        'lblViewNo
        '
        Me.lblViewNo.BackColor = System.Drawing.Color.FloralWhite
        Me.lblViewNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblViewNo.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblViewNo.Location = New System.Drawing.Point(407, 52)
        Me.lblViewNo.Name = "lblViewNo"
        Me.lblViewNo.Size = New System.Drawing.Size(38, 20)
        Me.lblViewNo.TabIndex = 284
        Me.lblViewNo.Text = "0"
        Me.lblViewNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblViewNo.Visible = False
        '
        'lblTMPNO
        '
        Me.lblTMPNO.AutoSize = True
        Me.lblTMPNO.Location = New System.Drawing.Point(352, 309)
        Me.lblTMPNO.Name = "lblTMPNO"
        Me.lblTMPNO.Size = New System.Drawing.Size(65, 12)
        Me.lblTMPNO.TabIndex = 280
        Me.lblTMPNO.Text = "＊＊＊＊＊"
        '
        'btnADD
        '
        Me.btnADD.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnADD.BackColor = System.Drawing.SystemColors.Control
        Me.btnADD.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnADD.FlatAppearance.BorderColor = System.Drawing.Color.PapayaWhip
        Me.btnADD.FlatAppearance.BorderSize = 0
        Me.btnADD.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnADD.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnADD.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnADD.ForeColor = System.Drawing.Color.RoyalBlue
        Me.btnADD.Location = New System.Drawing.Point(680, 557)
        Me.btnADD.Name = "btnADD"
        Me.btnADD.Size = New System.Drawing.Size(102, 39)
        Me.btnADD.TabIndex = 2
        Me.btnADD.Text = "見積り内容を" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "登録する(&A)"
        Me.btnADD.UseVisualStyleBackColor = True
        Me.btnADD.Visible = False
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
        Me.btnClose.Location = New System.Drawing.Point(739, 602)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(102, 39)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "閉じる(&C)"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label22.Location = New System.Drawing.Point(671, 311)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(110, 12)
        Me.Label22.TabIndex = 189
        Me.Label22.Text = "追加補助項目リスト"
        '
        'DGHLISTALL
        '
        Me.DGHLISTALL.AllowUserToAddRows = False
        Me.DGHLISTALL.AllowUserToDeleteRows = False
        Me.DGHLISTALL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGHLISTALL.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGHLISTALL.DefaultCellStyle = DataGridViewCellStyle14
        Me.DGHLISTALL.Location = New System.Drawing.Point(672, 324)
        Me.DGHLISTALL.Name = "DGHLISTALL"
        Me.DGHLISTALL.ReadOnly = True
        Me.DGHLISTALL.RowHeadersVisible = False
        Me.DGHLISTALL.RowTemplate.Height = 21
        Me.DGHLISTALL.Size = New System.Drawing.Size(170, 272)
        Me.DGHLISTALL.TabIndex = 188
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label21.Location = New System.Drawing.Point(7, 309)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(93, 12)
        Me.Label21.TabIndex = 190
        Me.Label21.Text = "見積り内訳リスト"
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        Me.Button2.Location = New System.Drawing.Point(3, 605)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(100, 25)
        Me.Button2.TabIndex = 191
        Me.Button2.Text = "簡易プレビュー"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ToolTipTitle = "＜ヘルプ＞"
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "ID"
        Me.ColumnHeader16.Width = 40
        '
        'ColumnHeader17
        '
        Me.ColumnHeader17.Text = "常時追加"
        Me.ColumnHeader17.Width = 50
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.Text = "登録名称"
        Me.ColumnHeader18.Width = 150
        '
        'ColumnHeader19
        '
        Me.ColumnHeader19.Text = "数量割増"
        Me.ColumnHeader19.Width = 70
        '
        'ColumnHeader20
        '
        Me.ColumnHeader20.Text = "付属品"
        Me.ColumnHeader20.Width = 70
        '
        'ColumnHeader21
        '
        Me.ColumnHeader21.Text = "雑材"
        Me.ColumnHeader21.Width = 70
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources1.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(183, 309)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(71, 12)
        Me.Label37.TabIndex = 283
        Me.Label37.Text = "選択行番号："
        '
        'lblRowNo
        '
        Me.lblRowNo.AutoSize = True
        Me.lblRowNo.Location = New System.Drawing.Point(257, 309)
        Me.lblRowNo.Name = "lblRowNo"
        Me.lblRowNo.Size = New System.Drawing.Size(13, 12)
        Me.lblRowNo.TabIndex = 284
        Me.lblRowNo.Text = "０"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(294, 309)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(58, 12)
        Me.Label38.TabIndex = 285
        Me.Label38.Text = "選択行ID："
        '
        'Button5
        '
        Me.Button5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button5.BackColor = System.Drawing.SystemColors.Control
        Me.Button5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button5.Location = New System.Drawing.Point(252, 605)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(120, 25)
        Me.Button5.TabIndex = 286
        Me.Button5.Text = "入力表示順で更新"
        Me.Button5.UseVisualStyleBackColor = True
        Me.Button5.Visible = False
        '
        'Button6
        '
        Me.Button6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button6.BackColor = System.Drawing.SystemColors.Control
        Me.Button6.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button6.Location = New System.Drawing.Point(109, 605)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(133, 25)
        Me.Button6.TabIndex = 287
        Me.Button6.Text = "#拡大グリッド表示"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(104, 308)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(69, 16)
        Me.CheckBox3.TabIndex = 288
        Me.CheckBox3.Text = "全て表示"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'frmMITUMORI2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PapayaWhip
        Me.ClientSize = New System.Drawing.Size(844, 643)
        Me.Controls.Add(Me.lblViewNo)
        Me.Controls.Add(Me.lblAUTONO)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.CheckBox3)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Label38)
        Me.Controls.Add(Me.lblRowNo)
        Me.Controls.Add(Me.Label37)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.lblTMPNO)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.DGHLISTALL)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.btnDN)
        Me.Controls.Add(Me.lblHTOTAL)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnADD)
        Me.Controls.Add(Me.dgMITU)
        Me.Controls.Add(Me.GroupBox3)
        Me.Name = "frmMITUMORI2"
        Me.Text = "見積りフォーム"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.dgMITU, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        CType(Me.dgTUIKA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.dgROUMU, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.dgFUKUGO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.DGHLISTALL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
