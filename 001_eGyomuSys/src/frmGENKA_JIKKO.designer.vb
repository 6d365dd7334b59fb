Partial Class frmGENKA_JIKKO
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGENKA_JIKKO))
        Me.lblUTOTAL = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblMTOTAL = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.txtKENMEIEDA = New System.Windows.Forms.TextBox()
        Me.txtKenmeiID = New System.Windows.Forms.TextBox()
        Me.btnKenmei = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtTANTO = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtJSAKI = New System.Windows.Forms.TextBox()
        Me.txtJKINGAKU = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtKOUKIE = New System.Windows.Forms.TextBox()
        Me.txtKOUKIS = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtKENMEI = New System.Windows.Forms.TextBox()
        Me.lblGTOTAL = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.rbGroup3 = New System.Windows.Forms.RadioButton()
        Me.rbGroup2 = New System.Windows.Forms.RadioButton()
        Me.rbGroup1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.txtKAN = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtGAI = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtMITU = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtZOGEN = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtYGAIB = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtYGAIF = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbBUNRUI2 = New System.Windows.Forms.ComboBox()
        Me.btnKIJI_ADD = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtKIJI = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnCLEAR = New System.Windows.Forms.Button()
        Me.btnNIPPO = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkSHOBUNRUI = New System.Windows.Forms.CheckedListBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.chkDAIBUNRUI = New System.Windows.Forms.CheckedListBox()
        Me.btnSTART = New System.Windows.Forms.Button()
        Me.dtpEND = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.dtpSTART = New System.Windows.Forms.DateTimePicker()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblGAICHUTOTAL = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblSA_TOTAL = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblUTOTAL
        '
        Me.lblUTOTAL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUTOTAL.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblUTOTAL.Location = New System.Drawing.Point(594, 681)
        Me.lblUTOTAL.Name = "lblUTOTAL"
        Me.lblUTOTAL.Size = New System.Drawing.Size(132, 19)
        Me.lblUTOTAL.TabIndex = 218
        Me.lblUTOTAL.Text = "9,999,999,999"
        Me.lblUTOTAL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.Location = New System.Drawing.Point(216, 665)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(118, 12)
        Me.Label17.TabIndex = 217
        Me.Label17.Text = "見積り提出金額合計"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(581, 118)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(0, 12)
        Me.Label13.TabIndex = 216
        '
        'lblMTOTAL
        '
        Me.lblMTOTAL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMTOTAL.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMTOTAL.Location = New System.Drawing.Point(202, 681)
        Me.lblMTOTAL.Name = "lblMTOTAL"
        Me.lblMTOTAL.Size = New System.Drawing.Size(132, 19)
        Me.lblMTOTAL.TabIndex = 215
        Me.lblMTOTAL.Text = "9,999,999,999"
        Me.lblMTOTAL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(51, 665)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(92, 12)
        Me.Label11.TabIndex = 214
        Me.Label11.Text = "見積り原価合計"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.ColumnHeadersHeight = 33
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView1.Location = New System.Drawing.Point(3, 375)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(918, 283)
        Me.DataGridView1.TabIndex = 207
        '
        'txtKENMEIEDA
        '
        Me.txtKENMEIEDA.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKENMEIEDA.Location = New System.Drawing.Point(146, 16)
        Me.txtKENMEIEDA.MaxLength = 2
        Me.txtKENMEIEDA.Name = "txtKENMEIEDA"
        Me.txtKENMEIEDA.ReadOnly = True
        Me.txtKENMEIEDA.Size = New System.Drawing.Size(31, 19)
        Me.txtKENMEIEDA.TabIndex = 157
        Me.txtKENMEIEDA.Text = "1"
        '
        'txtKenmeiID
        '
        Me.txtKenmeiID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtKenmeiID.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKenmeiID.Location = New System.Drawing.Point(59, 16)
        Me.txtKenmeiID.MaxLength = 20
        Me.txtKenmeiID.Name = "txtKenmeiID"
        Me.txtKenmeiID.ReadOnly = True
        Me.txtKenmeiID.Size = New System.Drawing.Size(85, 19)
        Me.txtKenmeiID.TabIndex = 151
        '
        'btnKenmei
        '
        Me.btnKenmei.BackColor = System.Drawing.SystemColors.Control
        Me.btnKenmei.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnKenmei.Location = New System.Drawing.Point(16, 39)
        Me.btnKenmei.Name = "btnKenmei"
        Me.btnKenmei.Size = New System.Drawing.Size(112, 23)
        Me.btnKenmei.TabIndex = 193
        Me.btnKenmei.Text = "別件名選択"
        Me.btnKenmei.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Bisque
        Me.GroupBox1.Controls.Add(Me.txtTANTO)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtJSAKI)
        Me.GroupBox1.Controls.Add(Me.txtJKINGAKU)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtKOUKIE)
        Me.GroupBox1.Controls.Add(Me.txtKOUKIS)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.btnKenmei)
        Me.GroupBox1.Controls.Add(Me.txtKENMEIEDA)
        Me.GroupBox1.Controls.Add(Me.txtKenmeiID)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtKENMEI)
        Me.GroupBox1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(3, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(918, 70)
        Me.GroupBox1.TabIndex = 204
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "件名情報"
        '
        'txtTANTO
        '
        Me.txtTANTO.BackColor = System.Drawing.SystemColors.Window
        Me.txtTANTO.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTANTO.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtTANTO.Location = New System.Drawing.Point(831, 40)
        Me.txtTANTO.MaxLength = 15
        Me.txtTANTO.Name = "txtTANTO"
        Me.txtTANTO.Size = New System.Drawing.Size(73, 19)
        Me.txtTANTO.TabIndex = 229
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(786, 37)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(44, 24)
        Me.Label8.TabIndex = 228
        Me.Label8.Text = "見積り" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "担当者"
        '
        'txtJSAKI
        '
        Me.txtJSAKI.BackColor = System.Drawing.SystemColors.Window
        Me.txtJSAKI.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtJSAKI.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtJSAKI.Location = New System.Drawing.Point(628, 15)
        Me.txtJSAKI.MaxLength = 15
        Me.txtJSAKI.Name = "txtJSAKI"
        Me.txtJSAKI.Size = New System.Drawing.Size(276, 19)
        Me.txtJSAKI.TabIndex = 225
        '
        'txtJKINGAKU
        '
        Me.txtJKINGAKU.BackColor = System.Drawing.SystemColors.Window
        Me.txtJKINGAKU.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtJKINGAKU.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtJKINGAKU.Location = New System.Drawing.Point(628, 41)
        Me.txtJKINGAKU.MaxLength = 15
        Me.txtJKINGAKU.Name = "txtJKINGAKU"
        Me.txtJKINGAKU.Size = New System.Drawing.Size(138, 19)
        Me.txtJKINGAKU.TabIndex = 224
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.Location = New System.Drawing.Point(578, 18)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(44, 12)
        Me.Label12.TabIndex = 221
        Me.Label12.Text = "受注先"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label19.Location = New System.Drawing.Point(278, 45)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(17, 12)
        Me.Label19.TabIndex = 197
        Me.Label19.Text = "～"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(570, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 12)
        Me.Label2.TabIndex = 223
        Me.Label2.Text = "受注金額"
        '
        'txtKOUKIE
        '
        Me.txtKOUKIE.BackColor = System.Drawing.SystemColors.Window
        Me.txtKOUKIE.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKOUKIE.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtKOUKIE.Location = New System.Drawing.Point(306, 42)
        Me.txtKOUKIE.MaxLength = 15
        Me.txtKOUKIE.Name = "txtKOUKIE"
        Me.txtKOUKIE.Size = New System.Drawing.Size(83, 19)
        Me.txtKOUKIE.TabIndex = 196
        '
        'txtKOUKIS
        '
        Me.txtKOUKIS.BackColor = System.Drawing.SystemColors.Window
        Me.txtKOUKIS.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKOUKIS.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtKOUKIS.Location = New System.Drawing.Point(183, 42)
        Me.txtKOUKIS.MaxLength = 15
        Me.txtKOUKIS.Name = "txtKOUKIS"
        Me.txtKOUKIS.Size = New System.Drawing.Size(83, 19)
        Me.txtKOUKIS.TabIndex = 195
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(151, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 12)
        Me.Label1.TabIndex = 194
        Me.Label1.Text = "工期"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(14, 19)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(44, 12)
        Me.Label10.TabIndex = 150
        Me.Label10.Text = "件名ID"
        '
        'txtKENMEI
        '
        Me.txtKENMEI.BackColor = System.Drawing.SystemColors.Window
        Me.txtKENMEI.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKENMEI.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKENMEI.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtKENMEI.Location = New System.Drawing.Point(183, 16)
        Me.txtKENMEI.MaxLength = 50
        Me.txtKENMEI.Name = "txtKENMEI"
        Me.txtKENMEI.ReadOnly = True
        Me.txtKENMEI.Size = New System.Drawing.Size(377, 19)
        Me.txtKENMEI.TabIndex = 113
        Me.txtKENMEI.TabStop = False
        '
        'lblGTOTAL
        '
        Me.lblGTOTAL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGTOTAL.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblGTOTAL.Location = New System.Drawing.Point(11, 681)
        Me.lblGTOTAL.Name = "lblGTOTAL"
        Me.lblGTOTAL.Size = New System.Drawing.Size(132, 19)
        Me.lblGTOTAL.TabIndex = 210
        Me.lblGTOTAL.Text = "9,999,999,999"
        Me.lblGTOTAL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.Location = New System.Drawing.Point(617, 665)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(109, 12)
        Me.Label16.TabIndex = 209
        Me.Label16.Text = "完成工事原価合計"
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClose.FlatAppearance.BorderColor = System.Drawing.Color.PapayaWhip
        Me.btnClose.FlatAppearance.BorderSize = 0
        Me.btnClose.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnClose.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnClose.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.SaddleBrown
        Me.btnClose.Location = New System.Drawing.Point(816, 233)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(88, 36)
        Me.btnClose.TabIndex = 208
        Me.btnClose.Text = "閉じる(&C)"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Wheat
        Me.GroupBox2.Controls.Add(Me.Button2)
        Me.GroupBox2.Controls.Add(Me.rbGroup3)
        Me.GroupBox2.Controls.Add(Me.rbGroup2)
        Me.GroupBox2.Controls.Add(Me.rbGroup1)
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Controls.Add(Me.Button1)
        Me.GroupBox2.Controls.Add(Me.btnCLEAR)
        Me.GroupBox2.Controls.Add(Me.btnNIPPO)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.chkSHOBUNRUI)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.chkDAIBUNRUI)
        Me.GroupBox2.Controls.Add(Me.btnSTART)
        Me.GroupBox2.Controls.Add(Me.dtpEND)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.dtpSTART)
        Me.GroupBox2.Controls.Add(Me.btnClose)
        Me.GroupBox2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(3, 75)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(918, 277)
        Me.GroupBox2.TabIndex = 219
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "表示データ絞り込み設定"
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        Me.Button2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.ForestGreen
        Me.Button2.Image = My.Resources.Resource1.add_icon
        Me.Button2.Location = New System.Drawing.Point(722, 234)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(88, 36)
        Me.Button2.TabIndex = 277
        Me.Button2.Text = "EXCEL"
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = True
        '
        'rbGroup3
        '
        Me.rbGroup3.AutoSize = True
        Me.rbGroup3.Location = New System.Drawing.Point(420, 214)
        Me.rbGroup3.Name = "rbGroup3"
        Me.rbGroup3.Size = New System.Drawing.Size(88, 16)
        Me.rbGroup3.TabIndex = 276
        Me.rbGroup3.Text = "全明細表示"
        Me.rbGroup3.UseVisualStyleBackColor = True
        '
        'rbGroup2
        '
        Me.rbGroup2.AutoSize = True
        Me.rbGroup2.Location = New System.Drawing.Point(308, 214)
        Me.rbGroup2.Name = "rbGroup2"
        Me.rbGroup2.Size = New System.Drawing.Size(109, 16)
        Me.rbGroup2.TabIndex = 275
        Me.rbGroup2.Text = "小分類まで集計"
        Me.rbGroup2.UseVisualStyleBackColor = True
        '
        'rbGroup1
        '
        Me.rbGroup1.AutoSize = True
        Me.rbGroup1.Checked = True
        Me.rbGroup1.Location = New System.Drawing.Point(205, 214)
        Me.rbGroup1.Name = "rbGroup1"
        Me.rbGroup1.Size = New System.Drawing.Size(99, 16)
        Me.rbGroup1.TabIndex = 274
        Me.rbGroup1.TabStop = True
        Me.rbGroup1.Text = "大分類で集計"
        Me.rbGroup1.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.AntiqueWhite
        Me.GroupBox3.Controls.Add(Me.Button3)
        Me.GroupBox3.Controls.Add(Me.txtKAN)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Controls.Add(Me.txtGAI)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Controls.Add(Me.txtMITU)
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Controls.Add(Me.txtZOGEN)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.txtYGAIB)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.txtYGAIF)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.cmbBUNRUI2)
        Me.GroupBox3.Controls.Add(Me.btnKIJI_ADD)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.txtKIJI)
        Me.GroupBox3.Location = New System.Drawing.Point(514, 13)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(390, 214)
        Me.GroupBox3.TabIndex = 273
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "フリー入力項目・備考など"
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.Brown
        Me.Button3.Location = New System.Drawing.Point(164, 183)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(88, 26)
        Me.Button3.TabIndex = 278
        Me.Button3.Text = "クリア"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'txtKAN
        '
        Me.txtKAN.BackColor = System.Drawing.Color.Gainsboro
        Me.txtKAN.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKAN.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtKAN.Location = New System.Drawing.Point(93, 106)
        Me.txtKAN.MaxLength = 15
        Me.txtKAN.Name = "txtKAN"
        Me.txtKAN.ReadOnly = True
        Me.txtKAN.Size = New System.Drawing.Size(103, 19)
        Me.txtKAN.TabIndex = 289
        Me.txtKAN.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label22.Location = New System.Drawing.Point(9, 110)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(83, 12)
        Me.Label22.TabIndex = 288
        Me.Label22.Text = "完成工事原価"
        '
        'txtGAI
        '
        Me.txtGAI.BackColor = System.Drawing.Color.Gainsboro
        Me.txtGAI.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtGAI.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtGAI.Location = New System.Drawing.Point(93, 78)
        Me.txtGAI.MaxLength = 15
        Me.txtGAI.Name = "txtGAI"
        Me.txtGAI.ReadOnly = True
        Me.txtGAI.Size = New System.Drawing.Size(103, 19)
        Me.txtGAI.TabIndex = 287
        Me.txtGAI.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label23.Location = New System.Drawing.Point(35, 82)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(57, 12)
        Me.Label23.TabIndex = 286
        Me.Label23.Text = "外注金額"
        '
        'txtMITU
        '
        Me.txtMITU.BackColor = System.Drawing.Color.Gainsboro
        Me.txtMITU.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtMITU.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtMITU.Location = New System.Drawing.Point(93, 49)
        Me.txtMITU.MaxLength = 15
        Me.txtMITU.Name = "txtMITU"
        Me.txtMITU.ReadOnly = True
        Me.txtMITU.Size = New System.Drawing.Size(103, 19)
        Me.txtMITU.TabIndex = 285
        Me.txtMITU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label24.Location = New System.Drawing.Point(35, 53)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(57, 12)
        Me.Label24.TabIndex = 284
        Me.Label24.Text = "見積原価"
        '
        'txtZOGEN
        '
        Me.txtZOGEN.BackColor = System.Drawing.SystemColors.Window
        Me.txtZOGEN.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtZOGEN.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtZOGEN.Location = New System.Drawing.Point(277, 106)
        Me.txtZOGEN.MaxLength = 15
        Me.txtZOGEN.Name = "txtZOGEN"
        Me.txtZOGEN.Size = New System.Drawing.Size(91, 19)
        Me.txtZOGEN.TabIndex = 283
        Me.txtZOGEN.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label21.Location = New System.Drawing.Point(209, 110)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(57, 12)
        Me.Label21.TabIndex = 282
        Me.Label21.Text = "増減金額"
        '
        'txtYGAIB
        '
        Me.txtYGAIB.BackColor = System.Drawing.SystemColors.Window
        Me.txtYGAIB.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtYGAIB.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtYGAIB.Location = New System.Drawing.Point(277, 78)
        Me.txtYGAIB.MaxLength = 15
        Me.txtYGAIB.Name = "txtYGAIB"
        Me.txtYGAIB.Size = New System.Drawing.Size(91, 19)
        Me.txtYGAIB.TabIndex = 281
        Me.txtYGAIB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label20.Location = New System.Drawing.Point(207, 78)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(70, 24)
        Me.Label20.TabIndex = 280
        Me.Label20.Text = "実行予算額" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（外注後）"
        '
        'txtYGAIF
        '
        Me.txtYGAIF.BackColor = System.Drawing.SystemColors.Window
        Me.txtYGAIF.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtYGAIF.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtYGAIF.Location = New System.Drawing.Point(277, 49)
        Me.txtYGAIF.MaxLength = 15
        Me.txtYGAIF.Name = "txtYGAIF"
        Me.txtYGAIF.Size = New System.Drawing.Size(91, 19)
        Me.txtYGAIF.TabIndex = 279
        Me.txtYGAIF.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.Location = New System.Drawing.Point(206, 47)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(70, 24)
        Me.Label14.TabIndex = 278
        Me.Label14.Text = "実行予算額" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（外注前）"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(20, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 12)
        Me.Label5.TabIndex = 277
        Me.Label5.Text = "登録先分類"
        '
        'cmbBUNRUI2
        '
        Me.cmbBUNRUI2.DropDownWidth = 300
        Me.cmbBUNRUI2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbBUNRUI2.FormattingEnabled = True
        Me.cmbBUNRUI2.Location = New System.Drawing.Point(93, 20)
        Me.cmbBUNRUI2.Name = "cmbBUNRUI2"
        Me.cmbBUNRUI2.Size = New System.Drawing.Size(275, 20)
        Me.cmbBUNRUI2.TabIndex = 276
        '
        'btnKIJI_ADD
        '
        Me.btnKIJI_ADD.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnKIJI_ADD.ForeColor = System.Drawing.Color.RoyalBlue
        Me.btnKIJI_ADD.Location = New System.Drawing.Point(265, 183)
        Me.btnKIJI_ADD.Name = "btnKIJI_ADD"
        Me.btnKIJI_ADD.Size = New System.Drawing.Size(103, 26)
        Me.btnKIJI_ADD.TabIndex = 274
        Me.btnKIJI_ADD.Text = "フリー情報登録"
        Me.btnKIJI_ADD.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label18.Location = New System.Drawing.Point(38, 138)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(52, 24)
        Me.Label18.TabIndex = 273
        Me.Label18.Text = "仕入先" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "備考など"
        '
        'txtKIJI
        '
        Me.txtKIJI.BackColor = System.Drawing.Color.FloralWhite
        Me.txtKIJI.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKIJI.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtKIJI.Location = New System.Drawing.Point(93, 135)
        Me.txtKIJI.MaxLength = 512
        Me.txtKIJI.Multiline = True
        Me.txtKIJI.Name = "txtKIJI"
        Me.txtKIJI.Size = New System.Drawing.Size(275, 43)
        Me.txtKIJI.TabIndex = 271
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Button1.Image = My.Resources.Resource1.printer
        Me.Button1.Location = New System.Drawing.Point(628, 235)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(88, 36)
        Me.Button1.TabIndex = 225
        Me.Button1.Text = "印刷"
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btnCLEAR
        '
        Me.btnCLEAR.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCLEAR.ForeColor = System.Drawing.Color.Brown
        Me.btnCLEAR.Location = New System.Drawing.Point(323, 235)
        Me.btnCLEAR.Name = "btnCLEAR"
        Me.btnCLEAR.Size = New System.Drawing.Size(88, 36)
        Me.btnCLEAR.TabIndex = 224
        Me.btnCLEAR.Text = "選択クリア"
        Me.btnCLEAR.UseVisualStyleBackColor = True
        '
        'btnNIPPO
        '
        Me.btnNIPPO.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnNIPPO.Location = New System.Drawing.Point(379, 19)
        Me.btnNIPPO.Name = "btnNIPPO"
        Me.btnNIPPO.Size = New System.Drawing.Size(97, 26)
        Me.btnNIPPO.TabIndex = 223
        Me.btnNIPPO.Text = "別月データ取得"
        Me.btnNIPPO.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(197, 50)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(148, 12)
        Me.Label4.TabIndex = 214
        Me.Label4.Text = "選択した小分類で絞り込み"
        '
        'chkSHOBUNRUI
        '
        Me.chkSHOBUNRUI.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSHOBUNRUI.FormattingEnabled = True
        Me.chkSHOBUNRUI.HorizontalScrollbar = True
        Me.chkSHOBUNRUI.Location = New System.Drawing.Point(199, 65)
        Me.chkSHOBUNRUI.Name = "chkSHOBUNRUI"
        Me.chkSHOBUNRUI.Size = New System.Drawing.Size(309, 144)
        Me.chkSHOBUNRUI.TabIndex = 213
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(11, 50)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(148, 12)
        Me.Label6.TabIndex = 212
        Me.Label6.Text = "選択した大分類で絞り込み"
        '
        'chkDAIBUNRUI
        '
        Me.chkDAIBUNRUI.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkDAIBUNRUI.FormattingEnabled = True
        Me.chkDAIBUNRUI.HorizontalScrollbar = True
        Me.chkDAIBUNRUI.Location = New System.Drawing.Point(10, 65)
        Me.chkDAIBUNRUI.Name = "chkDAIBUNRUI"
        Me.chkDAIBUNRUI.Size = New System.Drawing.Size(183, 200)
        Me.chkDAIBUNRUI.TabIndex = 211
        '
        'btnSTART
        '
        Me.btnSTART.BackColor = System.Drawing.SystemColors.Control
        Me.btnSTART.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSTART.ForeColor = System.Drawing.Color.Green
        Me.btnSTART.Location = New System.Drawing.Point(417, 235)
        Me.btnSTART.Name = "btnSTART"
        Me.btnSTART.Size = New System.Drawing.Size(88, 36)
        Me.btnSTART.TabIndex = 166
        Me.btnSTART.Text = "表示"
        Me.btnSTART.UseVisualStyleBackColor = True
        '
        'dtpEND
        '
        Me.dtpEND.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dtpEND.Location = New System.Drawing.Point(246, 22)
        Me.dtpEND.Name = "dtpEND"
        Me.dtpEND.Size = New System.Drawing.Size(124, 19)
        Me.dtpEND.TabIndex = 163
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(226, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(17, 12)
        Me.Label3.TabIndex = 165
        Me.Label3.Text = "～"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.Location = New System.Drawing.Point(12, 25)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(83, 12)
        Me.Label15.TabIndex = 164
        Me.Label15.Text = "日報集計範囲"
        '
        'dtpSTART
        '
        Me.dtpSTART.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dtpSTART.Location = New System.Drawing.Point(98, 22)
        Me.dtpSTART.MinDate = New Date(2000, 1, 1, 0, 0, 0, 0)
        Me.dtpSTART.Name = "dtpSTART"
        Me.dtpSTART.Size = New System.Drawing.Size(122, 19)
        Me.dtpSTART.TabIndex = 162
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(448, 665)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(83, 12)
        Me.Label7.TabIndex = 220
        Me.Label7.Text = "外注原価合計"
        '
        'lblGAICHUTOTAL
        '
        Me.lblGAICHUTOTAL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGAICHUTOTAL.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblGAICHUTOTAL.Location = New System.Drawing.Point(399, 681)
        Me.lblGAICHUTOTAL.Name = "lblGAICHUTOTAL"
        Me.lblGAICHUTOTAL.Size = New System.Drawing.Size(132, 19)
        Me.lblGAICHUTOTAL.TabIndex = 221
        Me.lblGAICHUTOTAL.Text = "9,999,999,999"
        Me.lblGAICHUTOTAL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Brown
        Me.Label9.Location = New System.Drawing.Point(7, 358)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(564, 13)
        Me.Label9.TabIndex = 222
        Me.Label9.Text = "※の項目はフリー入力項目（編集可能）です。　直接入力した場合は、セル移動時に登録されます。"
        '
        'lblSA_TOTAL
        '
        Me.lblSA_TOTAL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSA_TOTAL.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSA_TOTAL.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblSA_TOTAL.Location = New System.Drawing.Point(785, 681)
        Me.lblSA_TOTAL.Name = "lblSA_TOTAL"
        Me.lblSA_TOTAL.Size = New System.Drawing.Size(132, 19)
        Me.lblSA_TOTAL.TabIndex = 224
        Me.lblSA_TOTAL.Text = "9,999,999,999"
        Me.lblSA_TOTAL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label26
        '
        Me.Label26.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label26.Location = New System.Drawing.Point(834, 665)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(83, 12)
        Me.Label26.TabIndex = 223
        Me.Label26.Text = "原価差額合計"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.Title = "EXCEL形式で保存"
        '
        'frmGENKA_JIKKO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PapayaWhip
        Me.ClientSize = New System.Drawing.Size(925, 709)
        Me.Controls.Add(Me.lblSA_TOTAL)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.lblGAICHUTOTAL)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.lblUTOTAL)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.lblMTOTAL)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblGTOTAL)
        Me.Controls.Add(Me.Label16)
        Me.Name = "frmGENKA_JIKKO"
        Me.Text = "工事原価・予算管理フォーム"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
