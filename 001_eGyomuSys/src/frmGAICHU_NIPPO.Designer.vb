<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGAICHU_NIPPO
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGAICHU_NIPPO))
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtKENMEIEDA = New System.Windows.Forms.TextBox
        Me.btnKenmei = New System.Windows.Forms.Button
        Me.txtKenmeiID = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtKENMEI = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtGAINAME = New System.Windows.Forms.TextBox
        Me.btnJUCHUADD = New System.Windows.Forms.Button
        Me.cmbGAICHU = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.dtimeSAGYO = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnADD = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lblAUTONO = New System.Windows.Forms.Label
        Me.chkUPDATE = New System.Windows.Forms.CheckBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.cmbBUNRUI = New System.Windows.Forms.ComboBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtBIKOU = New System.Windows.Forms.TextBox
        Me.txtKINGAKU = New System.Windows.Forms.TextBox
        Me.txtNAME = New System.Windows.Forms.TextBox
        Me.DataGridView2 = New System.Windows.Forms.DataGridView
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnClear = New System.Windows.Forms.Button
        Me.Label17 = New System.Windows.Forms.Label
        Me.numTIME = New System.Windows.Forms.NumericUpDown
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numTIME, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView1.Location = New System.Drawing.Point(8, 383)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(809, 254)
        Me.DataGridView1.TabIndex = 11
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.OldLace
        Me.GroupBox1.Controls.Add(Me.txtKENMEIEDA)
        Me.GroupBox1.Controls.Add(Me.btnKenmei)
        Me.GroupBox1.Controls.Add(Me.txtKenmeiID)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtKENMEI)
        Me.GroupBox1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(809, 51)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "外注・物件情報"
        '
        'txtKENMEIEDA
        '
        Me.txtKENMEIEDA.Location = New System.Drawing.Point(165, 20)
        Me.txtKENMEIEDA.MaxLength = 2
        Me.txtKENMEIEDA.Name = "txtKENMEIEDA"
        Me.txtKENMEIEDA.ReadOnly = True
        Me.txtKENMEIEDA.Size = New System.Drawing.Size(31, 19)
        Me.txtKENMEIEDA.TabIndex = 157
        Me.txtKENMEIEDA.Text = "1"
        '
        'btnKenmei
        '
        Me.btnKenmei.BackColor = System.Drawing.SystemColors.Control
        Me.btnKenmei.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnKenmei.Location = New System.Drawing.Point(202, 17)
        Me.btnKenmei.Name = "btnKenmei"
        Me.btnKenmei.Size = New System.Drawing.Size(80, 24)
        Me.btnKenmei.TabIndex = 155
        Me.btnKenmei.Text = "件名変更"
        Me.btnKenmei.UseVisualStyleBackColor = True
        '
        'txtKenmeiID
        '
        Me.txtKenmeiID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtKenmeiID.Location = New System.Drawing.Point(74, 20)
        Me.txtKenmeiID.MaxLength = 20
        Me.txtKenmeiID.Name = "txtKenmeiID"
        Me.txtKenmeiID.ReadOnly = True
        Me.txtKenmeiID.Size = New System.Drawing.Size(85, 19)
        Me.txtKenmeiID.TabIndex = 151
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(11, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(44, 12)
        Me.Label10.TabIndex = 150
        Me.Label10.Text = "件名ID"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(292, 23)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(57, 12)
        Me.Label6.TabIndex = 116
        Me.Label6.Text = "作業件名"
        '
        'txtKENMEI
        '
        Me.txtKENMEI.BackColor = System.Drawing.SystemColors.Window
        Me.txtKENMEI.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKENMEI.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKENMEI.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtKENMEI.Location = New System.Drawing.Point(354, 19)
        Me.txtKENMEI.MaxLength = 50
        Me.txtKENMEI.Name = "txtKENMEI"
        Me.txtKENMEI.ReadOnly = True
        Me.txtKENMEI.Size = New System.Drawing.Size(447, 20)
        Me.txtKENMEI.TabIndex = 113
        Me.txtKENMEI.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(388, 56)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(57, 24)
        Me.Label8.TabIndex = 278
        Me.Label8.Text = "登録" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "外注名称"
        '
        'txtGAINAME
        '
        Me.txtGAINAME.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtGAINAME.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtGAINAME.Location = New System.Drawing.Point(447, 58)
        Me.txtGAINAME.Name = "txtGAINAME"
        Me.txtGAINAME.Size = New System.Drawing.Size(276, 23)
        Me.txtGAINAME.TabIndex = 277
        '
        'btnJUCHUADD
        '
        Me.btnJUCHUADD.BackColor = System.Drawing.Color.White
        Me.btnJUCHUADD.Image = My.Resources.Resource1.add_icon
        Me.btnJUCHUADD.Location = New System.Drawing.Point(729, 29)
        Me.btnJUCHUADD.Name = "btnJUCHUADD"
        Me.btnJUCHUADD.Size = New System.Drawing.Size(24, 23)
        Me.btnJUCHUADD.TabIndex = 276
        Me.btnJUCHUADD.TabStop = False
        Me.btnJUCHUADD.UseVisualStyleBackColor = False
        '
        'cmbGAICHU
        '
        Me.cmbGAICHU.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbGAICHU.FormattingEnabled = True
        Me.cmbGAICHU.Location = New System.Drawing.Point(447, 27)
        Me.cmbGAICHU.Name = "cmbGAICHU"
        Me.cmbGAICHU.Size = New System.Drawing.Size(276, 27)
        Me.cmbGAICHU.TabIndex = 154
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(387, 34)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(58, 12)
        Me.Label12.TabIndex = 153
        Me.Label12.Text = "外注リスト"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(11, 21)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(44, 12)
        Me.Label11.TabIndex = 152
        Me.Label11.Text = "作業日"
        '
        'dtimeSAGYO
        '
        Me.dtimeSAGYO.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dtimeSAGYO.Location = New System.Drawing.Point(13, 36)
        Me.dtimeSAGYO.Name = "dtimeSAGYO"
        Me.dtimeSAGYO.Size = New System.Drawing.Size(202, 26)
        Me.dtimeSAGYO.TabIndex = 148
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(11, 366)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(109, 12)
        Me.Label2.TabIndex = 166
        Me.Label2.Text = "登録済み作業リスト"
        '
        'btnADD
        '
        Me.btnADD.BackColor = System.Drawing.SystemColors.Control
        Me.btnADD.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnADD.FlatAppearance.BorderColor = System.Drawing.Color.PapayaWhip
        Me.btnADD.FlatAppearance.BorderSize = 0
        Me.btnADD.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnADD.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnADD.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnADD.ForeColor = System.Drawing.Color.RoyalBlue
        Me.btnADD.Location = New System.Drawing.Point(504, 237)
        Me.btnADD.Name = "btnADD"
        Me.btnADD.Size = New System.Drawing.Size(88, 34)
        Me.btnADD.TabIndex = 11
        Me.btnADD.Text = "登録"
        Me.btnADD.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Wheat
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.lblAUTONO)
        Me.GroupBox3.Controls.Add(Me.txtGAINAME)
        Me.GroupBox3.Controls.Add(Me.btnJUCHUADD)
        Me.GroupBox3.Controls.Add(Me.chkUPDATE)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.cmbBUNRUI)
        Me.GroupBox3.Controls.Add(Me.btnClose)
        Me.GroupBox3.Controls.Add(Me.dtimeSAGYO)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.cmbGAICHU)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.txtBIKOU)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.txtKINGAKU)
        Me.GroupBox3.Controls.Add(Me.txtNAME)
        Me.GroupBox3.Controls.Add(Me.DataGridView2)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.btnClear)
        Me.GroupBox3.Controls.Add(Me.btnADD)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.numTIME)
        Me.GroupBox3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(8, 67)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(809, 283)
        Me.GroupBox3.TabIndex = 184
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "登録データ"
        '
        'lblAUTONO
        '
        Me.lblAUTONO.AutoSize = True
        Me.lblAUTONO.Location = New System.Drawing.Point(458, 241)
        Me.lblAUTONO.Name = "lblAUTONO"
        Me.lblAUTONO.Size = New System.Drawing.Size(40, 12)
        Me.lblAUTONO.TabIndex = 211
        Me.lblAUTONO.Text = "-----"
        '
        'chkUPDATE
        '
        Me.chkUPDATE.AutoSize = True
        Me.chkUPDATE.Location = New System.Drawing.Point(389, 240)
        Me.chkUPDATE.Name = "chkUPDATE"
        Me.chkUPDATE.Size = New System.Drawing.Size(86, 28)
        Me.chkUPDATE.TabIndex = 216
        Me.chkUPDATE.Text = "データID：" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "上書き登録"
        Me.chkUPDATE.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.Location = New System.Drawing.Point(389, 98)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(58, 12)
        Me.Label15.TabIndex = 215
        Me.Label15.Text = "分類リスト"
        '
        'cmbBUNRUI
        '
        Me.cmbBUNRUI.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbBUNRUI.FormattingEnabled = True
        Me.cmbBUNRUI.Location = New System.Drawing.Point(447, 94)
        Me.cmbBUNRUI.Name = "cmbBUNRUI"
        Me.cmbBUNRUI.Size = New System.Drawing.Size(189, 20)
        Me.cmbBUNRUI.TabIndex = 214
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
        Me.btnClose.Location = New System.Drawing.Point(706, 237)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(88, 34)
        Me.btnClose.TabIndex = 209
        Me.btnClose.Text = "閉じる(&C)"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(415, 179)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(31, 12)
        Me.Label7.TabIndex = 203
        Me.Label7.Text = "備考"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(389, 154)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(57, 12)
        Me.Label5.TabIndex = 202
        Me.Label5.Text = "作業金額"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(389, 115)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(57, 24)
        Me.Label4.TabIndex = 201
        Me.Label4.Text = "登録" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "作業名称"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 79)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(154, 12)
        Me.Label3.TabIndex = 200
        Me.Label3.Text = "登録済みの外注見積り内容"
        '
        'txtBIKOU
        '
        Me.txtBIKOU.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBIKOU.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtBIKOU.Location = New System.Drawing.Point(447, 176)
        Me.txtBIKOU.Multiline = True
        Me.txtBIKOU.Name = "txtBIKOU"
        Me.txtBIKOU.Size = New System.Drawing.Size(292, 52)
        Me.txtBIKOU.TabIndex = 199
        '
        'txtKINGAKU
        '
        Me.txtKINGAKU.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKINGAKU.ImeMode = System.Windows.Forms.ImeMode.[Off]
        Me.txtKINGAKU.Location = New System.Drawing.Point(447, 151)
        Me.txtKINGAKU.Name = "txtKINGAKU"
        Me.txtKINGAKU.Size = New System.Drawing.Size(124, 19)
        Me.txtKINGAKU.TabIndex = 198
        '
        'txtNAME
        '
        Me.txtNAME.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtNAME.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtNAME.Location = New System.Drawing.Point(447, 119)
        Me.txtNAME.Name = "txtNAME"
        Me.txtNAME.Size = New System.Drawing.Size(347, 19)
        Me.txtNAME.TabIndex = 197
        '
        'DataGridView2
        '
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Location = New System.Drawing.Point(13, 94)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.RowTemplate.Height = 21
        Me.DataGridView2.Size = New System.Drawing.Size(357, 174)
        Me.DataGridView2.TabIndex = 196
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(587, 154)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 12)
        Me.Label1.TabIndex = 195
        Me.Label1.Text = "作業時間"
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.SystemColors.Control
        Me.btnClear.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClear.ForeColor = System.Drawing.Color.Brown
        Me.btnClear.Image = CType(resources.GetObject("btnClear.Image"), System.Drawing.Image)
        Me.btnClear.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClear.Location = New System.Drawing.Point(605, 237)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(88, 34)
        Me.btnClear.TabIndex = 170
        Me.btnClear.TabStop = False
        Me.btnClear.Text = "クリア"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.Location = New System.Drawing.Point(711, 154)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(31, 12)
        Me.Label17.TabIndex = 1
        Me.Label17.Text = "時間"
        '
        'numTIME
        '
        Me.numTIME.DecimalPlaces = 2
        Me.numTIME.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.numTIME.Increment = New Decimal(New Integer() {25, 0, 0, 131072})
        Me.numTIME.Location = New System.Drawing.Point(645, 150)
        Me.numTIME.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.numTIME.Name = "numTIME"
        Me.numTIME.Size = New System.Drawing.Size(66, 19)
        Me.numTIME.TabIndex = 0
        Me.numTIME.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'frmGAICHU_NIPPO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PapayaWhip
        Me.ClientSize = New System.Drawing.Size(821, 643)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.DataGridView1)
        Me.KeyPreview = True
        Me.Name = "frmGAICHU_NIPPO"
        Me.Text = "外注作業入力フォーム"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numTIME, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents btnADD As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtKENMEI As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtKenmeiID As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents dtimeSAGYO As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnKenmei As System.Windows.Forms.Button
    Friend WithEvents cmbGAICHU As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtKENMEIEDA As System.Windows.Forms.TextBox
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents numTIME As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtBIKOU As System.Windows.Forms.TextBox
    Friend WithEvents txtKINGAKU As System.Windows.Forms.TextBox
    Friend WithEvents txtNAME As System.Windows.Forms.TextBox
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnJUCHUADD As System.Windows.Forms.Button
    Friend WithEvents lblAUTONO As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cmbBUNRUI As System.Windows.Forms.ComboBox
    Friend WithEvents chkUPDATE As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtGAINAME As System.Windows.Forms.TextBox
End Class
