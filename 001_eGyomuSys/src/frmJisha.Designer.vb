<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmJisha
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmJisha))
        Me.lblTITLE = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnADD = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.numMinus = New System.Windows.Forms.NumericUpDown
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.numUDEH = New System.Windows.Forms.NumericUpDown
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.numUDSH = New System.Windows.Forms.NumericUpDown
        Me.btnImage2 = New System.Windows.Forms.Button
        Me.txtImgPath2 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkYUBIN = New System.Windows.Forms.CheckBox
        Me.txtURL = New System.Windows.Forms.TextBox
        Me.txtBIKOU1 = New System.Windows.Forms.TextBox
        Me.txtBIKOU2 = New System.Windows.Forms.TextBox
        Me.txtEMAIL = New System.Windows.Forms.TextBox
        Me.txtFAX = New System.Windows.Forms.TextBox
        Me.txtTEL = New System.Windows.Forms.TextBox
        Me.txtJUSHO = New System.Windows.Forms.TextBox
        Me.txtYUBIN = New System.Windows.Forms.TextBox
        Me.txtDAIHYOU = New System.Windows.Forms.TextBox
        Me.txtSHAMEI = New System.Windows.Forms.TextBox
        Me.chkBIKOU2 = New System.Windows.Forms.CheckBox
        Me.chkBIKOU1 = New System.Windows.Forms.CheckBox
        Me.chkHP = New System.Windows.Forms.CheckBox
        Me.chkMAIL = New System.Windows.Forms.CheckBox
        Me.chkFAX = New System.Windows.Forms.CheckBox
        Me.chkTEL = New System.Windows.Forms.CheckBox
        Me.chkJUSHO = New System.Windows.Forms.CheckBox
        Me.chkDAIHYO = New System.Windows.Forms.CheckBox
        Me.chkShamei = New System.Windows.Forms.CheckBox
        Me.btnImage1 = New System.Windows.Forms.Button
        Me.txtImgPath1 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.numMinus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numUDEH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numUDSH, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTITLE
        '
        Me.lblTITLE.AutoSize = True
        Me.lblTITLE.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTITLE.Location = New System.Drawing.Point(12, 18)
        Me.lblTITLE.Name = "lblTITLE"
        Me.lblTITLE.Size = New System.Drawing.Size(231, 19)
        Me.lblTITLE.TabIndex = 21
        Me.lblTITLE.Text = "自社情報登録修正フォーム"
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
        Me.btnClose.Location = New System.Drawing.Point(715, 592)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(117, 39)
        Me.btnClose.TabIndex = 10
        Me.btnClose.Text = "閉じる(&C)"
        Me.btnClose.UseVisualStyleBackColor = True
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
        Me.btnADD.Location = New System.Drawing.Point(583, 592)
        Me.btnADD.Name = "btnADD"
        Me.btnADD.Size = New System.Drawing.Size(117, 39)
        Me.btnADD.TabIndex = 9
        Me.btnADD.Text = "登録する(&A)"
        Me.btnADD.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PictureBox2)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.btnImage2)
        Me.GroupBox1.Controls.Add(Me.txtImgPath2)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.chkYUBIN)
        Me.GroupBox1.Controls.Add(Me.txtURL)
        Me.GroupBox1.Controls.Add(Me.txtBIKOU1)
        Me.GroupBox1.Controls.Add(Me.txtBIKOU2)
        Me.GroupBox1.Controls.Add(Me.txtEMAIL)
        Me.GroupBox1.Controls.Add(Me.txtFAX)
        Me.GroupBox1.Controls.Add(Me.txtTEL)
        Me.GroupBox1.Controls.Add(Me.txtJUSHO)
        Me.GroupBox1.Controls.Add(Me.txtYUBIN)
        Me.GroupBox1.Controls.Add(Me.txtDAIHYOU)
        Me.GroupBox1.Controls.Add(Me.txtSHAMEI)
        Me.GroupBox1.Controls.Add(Me.chkBIKOU2)
        Me.GroupBox1.Controls.Add(Me.chkBIKOU1)
        Me.GroupBox1.Controls.Add(Me.chkHP)
        Me.GroupBox1.Controls.Add(Me.chkMAIL)
        Me.GroupBox1.Controls.Add(Me.chkFAX)
        Me.GroupBox1.Controls.Add(Me.chkTEL)
        Me.GroupBox1.Controls.Add(Me.chkJUSHO)
        Me.GroupBox1.Controls.Add(Me.chkDAIHYO)
        Me.GroupBox1.Controls.Add(Me.chkShamei)
        Me.GroupBox1.Controls.Add(Me.btnImage1)
        Me.GroupBox1.Controls.Add(Me.txtImgPath1)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(16, 45)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(816, 524)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.White
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Location = New System.Drawing.Point(575, 454)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(100, 50)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 209
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(575, 398)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(100, 50)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 208
        Me.PictureBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Bisque
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.numMinus)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Controls.Add(Me.numUDEH)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.numUDSH)
        Me.GroupBox2.Location = New System.Drawing.Point(586, 32)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(213, 163)
        Me.GroupBox2.TabIndex = 15
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "勤務時間設定"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(96, 99)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(106, 12)
        Me.Label25.TabIndex = 218
        Me.Label25.Text = "未作業(休憩)時間"
        '
        'numMinus
        '
        Me.numMinus.DecimalPlaces = 1
        Me.numMinus.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.numMinus.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.numMinus.Location = New System.Drawing.Point(116, 121)
        Me.numMinus.Maximum = New Decimal(New Integer() {7, 0, 0, 0})
        Me.numMinus.Name = "numMinus"
        Me.numMinus.Size = New System.Drawing.Size(66, 26)
        Me.numMinus.TabIndex = 217
        Me.numMinus.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numMinus.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(21, 65)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(57, 12)
        Me.Label23.TabIndex = 214
        Me.Label23.Text = "終了時間"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(184, 68)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(18, 12)
        Me.Label24.TabIndex = 213
        Me.Label24.Text = "時"
        '
        'numUDEH
        '
        Me.numUDEH.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.numUDEH.Location = New System.Drawing.Point(136, 57)
        Me.numUDEH.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        Me.numUDEH.Name = "numUDEH"
        Me.numUDEH.Size = New System.Drawing.Size(46, 26)
        Me.numUDEH.TabIndex = 212
        Me.numUDEH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(21, 28)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(57, 12)
        Me.Label20.TabIndex = 209
        Me.Label20.Text = "開始時間"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(184, 31)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(18, 12)
        Me.Label15.TabIndex = 208
        Me.Label15.Text = "時"
        '
        'numUDSH
        '
        Me.numUDSH.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.numUDSH.Location = New System.Drawing.Point(136, 20)
        Me.numUDSH.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        Me.numUDSH.Name = "numUDSH"
        Me.numUDSH.Size = New System.Drawing.Size(46, 26)
        Me.numUDSH.TabIndex = 207
        Me.numUDSH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnImage2
        '
        Me.btnImage2.BackColor = System.Drawing.SystemColors.Control
        Me.btnImage2.Location = New System.Drawing.Point(473, 467)
        Me.btnImage2.Name = "btnImage2"
        Me.btnImage2.Size = New System.Drawing.Size(75, 23)
        Me.btnImage2.TabIndex = 14
        Me.btnImage2.Text = "参照"
        Me.btnImage2.UseVisualStyleBackColor = False
        '
        'txtImgPath2
        '
        Me.txtImgPath2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtImgPath2.Location = New System.Drawing.Point(158, 469)
        Me.txtImgPath2.Name = "txtImgPath2"
        Me.txtImgPath2.Size = New System.Drawing.Size(309, 19)
        Me.txtImgPath2.TabIndex = 13
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(36, 454)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(165, 12)
        Me.Label5.TabIndex = 39
        Me.Label5.Text = "表示する画像ファイル(社名前)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(476, 365)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(172, 12)
        Me.Label2.TabIndex = 38
        Me.Label2.Text = "振込先口座や1行メッセージなど"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(477, 330)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(172, 12)
        Me.Label1.TabIndex = 37
        Me.Label1.Text = "振込先口座や1行メッセージなど"
        '
        'chkYUBIN
        '
        Me.chkYUBIN.AutoSize = True
        Me.chkYUBIN.Checked = True
        Me.chkYUBIN.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkYUBIN.Location = New System.Drawing.Point(38, 127)
        Me.chkYUBIN.Name = "chkYUBIN"
        Me.chkYUBIN.Size = New System.Drawing.Size(76, 16)
        Me.chkYUBIN.TabIndex = 36
        Me.chkYUBIN.TabStop = False
        Me.chkYUBIN.Text = "郵便番号"
        Me.chkYUBIN.UseVisualStyleBackColor = True
        '
        'txtURL
        '
        Me.txtURL.BackColor = System.Drawing.Color.FloralWhite
        Me.txtURL.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtURL.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtURL.Location = New System.Drawing.Point(158, 294)
        Me.txtURL.MaxLength = 50
        Me.txtURL.Name = "txtURL"
        Me.txtURL.Size = New System.Drawing.Size(309, 19)
        Me.txtURL.TabIndex = 8
        '
        'txtBIKOU1
        '
        Me.txtBIKOU1.BackColor = System.Drawing.Color.FloralWhite
        Me.txtBIKOU1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBIKOU1.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtBIKOU1.Location = New System.Drawing.Point(158, 328)
        Me.txtBIKOU1.MaxLength = 256
        Me.txtBIKOU1.Name = "txtBIKOU1"
        Me.txtBIKOU1.Size = New System.Drawing.Size(309, 19)
        Me.txtBIKOU1.TabIndex = 9
        '
        'txtBIKOU2
        '
        Me.txtBIKOU2.BackColor = System.Drawing.Color.FloralWhite
        Me.txtBIKOU2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBIKOU2.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtBIKOU2.Location = New System.Drawing.Point(158, 362)
        Me.txtBIKOU2.MaxLength = 100
        Me.txtBIKOU2.Name = "txtBIKOU2"
        Me.txtBIKOU2.Size = New System.Drawing.Size(309, 19)
        Me.txtBIKOU2.TabIndex = 10
        '
        'txtEMAIL
        '
        Me.txtEMAIL.BackColor = System.Drawing.Color.FloralWhite
        Me.txtEMAIL.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtEMAIL.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtEMAIL.Location = New System.Drawing.Point(158, 260)
        Me.txtEMAIL.MaxLength = 100
        Me.txtEMAIL.Name = "txtEMAIL"
        Me.txtEMAIL.Size = New System.Drawing.Size(309, 19)
        Me.txtEMAIL.TabIndex = 7
        '
        'txtFAX
        '
        Me.txtFAX.BackColor = System.Drawing.Color.FloralWhite
        Me.txtFAX.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFAX.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtFAX.Location = New System.Drawing.Point(158, 226)
        Me.txtFAX.MaxLength = 15
        Me.txtFAX.Name = "txtFAX"
        Me.txtFAX.Size = New System.Drawing.Size(103, 19)
        Me.txtFAX.TabIndex = 6
        '
        'txtTEL
        '
        Me.txtTEL.BackColor = System.Drawing.Color.FloralWhite
        Me.txtTEL.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTEL.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTEL.Location = New System.Drawing.Point(158, 192)
        Me.txtTEL.MaxLength = 15
        Me.txtTEL.Name = "txtTEL"
        Me.txtTEL.Size = New System.Drawing.Size(103, 19)
        Me.txtTEL.TabIndex = 5
        '
        'txtJUSHO
        '
        Me.txtJUSHO.BackColor = System.Drawing.Color.FloralWhite
        Me.txtJUSHO.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtJUSHO.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtJUSHO.Location = New System.Drawing.Point(158, 158)
        Me.txtJUSHO.MaxLength = 150
        Me.txtJUSHO.Name = "txtJUSHO"
        Me.txtJUSHO.Size = New System.Drawing.Size(344, 19)
        Me.txtJUSHO.TabIndex = 4
        '
        'txtYUBIN
        '
        Me.txtYUBIN.BackColor = System.Drawing.Color.FloralWhite
        Me.txtYUBIN.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtYUBIN.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtYUBIN.Location = New System.Drawing.Point(158, 124)
        Me.txtYUBIN.MaxLength = 8
        Me.txtYUBIN.Name = "txtYUBIN"
        Me.txtYUBIN.Size = New System.Drawing.Size(103, 19)
        Me.txtYUBIN.TabIndex = 3
        '
        'txtDAIHYOU
        '
        Me.txtDAIHYOU.BackColor = System.Drawing.Color.FloralWhite
        Me.txtDAIHYOU.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDAIHYOU.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtDAIHYOU.Location = New System.Drawing.Point(158, 90)
        Me.txtDAIHYOU.MaxLength = 50
        Me.txtDAIHYOU.Name = "txtDAIHYOU"
        Me.txtDAIHYOU.Size = New System.Drawing.Size(239, 19)
        Me.txtDAIHYOU.TabIndex = 2
        '
        'txtSHAMEI
        '
        Me.txtSHAMEI.BackColor = System.Drawing.Color.FloralWhite
        Me.txtSHAMEI.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSHAMEI.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtSHAMEI.Location = New System.Drawing.Point(158, 56)
        Me.txtSHAMEI.MaxLength = 50
        Me.txtSHAMEI.Name = "txtSHAMEI"
        Me.txtSHAMEI.Size = New System.Drawing.Size(344, 19)
        Me.txtSHAMEI.TabIndex = 1
        '
        'chkBIKOU2
        '
        Me.chkBIKOU2.AutoSize = True
        Me.chkBIKOU2.Checked = True
        Me.chkBIKOU2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBIKOU2.Location = New System.Drawing.Point(38, 365)
        Me.chkBIKOU2.Name = "chkBIKOU2"
        Me.chkBIKOU2.Size = New System.Drawing.Size(59, 16)
        Me.chkBIKOU2.TabIndex = 24
        Me.chkBIKOU2.TabStop = False
        Me.chkBIKOU2.Text = "備考２"
        Me.chkBIKOU2.UseVisualStyleBackColor = True
        '
        'chkBIKOU1
        '
        Me.chkBIKOU1.AutoSize = True
        Me.chkBIKOU1.Checked = True
        Me.chkBIKOU1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBIKOU1.Location = New System.Drawing.Point(38, 331)
        Me.chkBIKOU1.Name = "chkBIKOU1"
        Me.chkBIKOU1.Size = New System.Drawing.Size(59, 16)
        Me.chkBIKOU1.TabIndex = 22
        Me.chkBIKOU1.TabStop = False
        Me.chkBIKOU1.Text = "備考１"
        Me.chkBIKOU1.UseVisualStyleBackColor = True
        '
        'chkHP
        '
        Me.chkHP.AutoSize = True
        Me.chkHP.Checked = True
        Me.chkHP.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkHP.Location = New System.Drawing.Point(38, 297)
        Me.chkHP.Name = "chkHP"
        Me.chkHP.Size = New System.Drawing.Size(90, 16)
        Me.chkHP.TabIndex = 20
        Me.chkHP.TabStop = False
        Me.chkHP.Text = "ホームページ"
        Me.chkHP.UseVisualStyleBackColor = True
        '
        'chkMAIL
        '
        Me.chkMAIL.AutoSize = True
        Me.chkMAIL.Checked = True
        Me.chkMAIL.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMAIL.Location = New System.Drawing.Point(38, 263)
        Me.chkMAIL.Name = "chkMAIL"
        Me.chkMAIL.Size = New System.Drawing.Size(95, 16)
        Me.chkMAIL.TabIndex = 18
        Me.chkMAIL.TabStop = False
        Me.chkMAIL.Text = "メールアドレス"
        Me.chkMAIL.UseVisualStyleBackColor = True
        '
        'chkFAX
        '
        Me.chkFAX.AutoSize = True
        Me.chkFAX.Checked = True
        Me.chkFAX.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFAX.Location = New System.Drawing.Point(38, 229)
        Me.chkFAX.Name = "chkFAX"
        Me.chkFAX.Size = New System.Drawing.Size(75, 16)
        Me.chkFAX.TabIndex = 16
        Me.chkFAX.TabStop = False
        Me.chkFAX.Text = "FAX番号"
        Me.chkFAX.UseVisualStyleBackColor = True
        '
        'chkTEL
        '
        Me.chkTEL.AutoSize = True
        Me.chkTEL.Checked = True
        Me.chkTEL.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTEL.Location = New System.Drawing.Point(38, 195)
        Me.chkTEL.Name = "chkTEL"
        Me.chkTEL.Size = New System.Drawing.Size(76, 16)
        Me.chkTEL.TabIndex = 14
        Me.chkTEL.TabStop = False
        Me.chkTEL.Text = "電話番号"
        Me.chkTEL.UseVisualStyleBackColor = True
        '
        'chkJUSHO
        '
        Me.chkJUSHO.AutoSize = True
        Me.chkJUSHO.Checked = True
        Me.chkJUSHO.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkJUSHO.Location = New System.Drawing.Point(38, 161)
        Me.chkJUSHO.Name = "chkJUSHO"
        Me.chkJUSHO.Size = New System.Drawing.Size(50, 16)
        Me.chkJUSHO.TabIndex = 11
        Me.chkJUSHO.TabStop = False
        Me.chkJUSHO.Text = "住所"
        Me.chkJUSHO.UseVisualStyleBackColor = True
        '
        'chkDAIHYO
        '
        Me.chkDAIHYO.AutoSize = True
        Me.chkDAIHYO.Checked = True
        Me.chkDAIHYO.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDAIHYO.Location = New System.Drawing.Point(38, 93)
        Me.chkDAIHYO.Name = "chkDAIHYO"
        Me.chkDAIHYO.Size = New System.Drawing.Size(76, 16)
        Me.chkDAIHYO.TabIndex = 7
        Me.chkDAIHYO.TabStop = False
        Me.chkDAIHYO.Text = "代表者名"
        Me.chkDAIHYO.UseVisualStyleBackColor = True
        '
        'chkShamei
        '
        Me.chkShamei.AutoSize = True
        Me.chkShamei.Checked = True
        Me.chkShamei.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShamei.Location = New System.Drawing.Point(38, 59)
        Me.chkShamei.Name = "chkShamei"
        Me.chkShamei.Size = New System.Drawing.Size(63, 16)
        Me.chkShamei.TabIndex = 5
        Me.chkShamei.TabStop = False
        Me.chkShamei.Text = "自社名"
        Me.chkShamei.UseVisualStyleBackColor = True
        '
        'btnImage1
        '
        Me.btnImage1.BackColor = System.Drawing.SystemColors.Control
        Me.btnImage1.Location = New System.Drawing.Point(473, 419)
        Me.btnImage1.Name = "btnImage1"
        Me.btnImage1.Size = New System.Drawing.Size(75, 23)
        Me.btnImage1.TabIndex = 12
        Me.btnImage1.Text = "参照"
        Me.btnImage1.UseVisualStyleBackColor = False
        '
        'txtImgPath1
        '
        Me.txtImgPath1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtImgPath1.Location = New System.Drawing.Point(158, 421)
        Me.txtImgPath1.Name = "txtImgPath1"
        Me.txtImgPath1.Size = New System.Drawing.Size(309, 19)
        Me.txtImgPath1.TabIndex = 11
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(36, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(242, 12)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "チェック付の項目は、表紙印刷時に印刷します"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(36, 406)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(165, 12)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "表示する画像ファイル(社名下)"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Title = "イメージファイルを選択してください。"
        '
        'frmJisha
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PapayaWhip
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(844, 652)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblTITLE)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnADD)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmJisha"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "自社情報登録修正フォーム"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.numMinus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numUDEH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numUDSH, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnADD As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblTITLE As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtBIKOU1 As System.Windows.Forms.TextBox
    Friend WithEvents txtBIKOU2 As System.Windows.Forms.TextBox
    Friend WithEvents txtEMAIL As System.Windows.Forms.TextBox
    Friend WithEvents txtFAX As System.Windows.Forms.TextBox
    Friend WithEvents txtTEL As System.Windows.Forms.TextBox
    Friend WithEvents txtJUSHO As System.Windows.Forms.TextBox
    Friend WithEvents txtYUBIN As System.Windows.Forms.TextBox
    Friend WithEvents txtDAIHYOU As System.Windows.Forms.TextBox
    Friend WithEvents txtSHAMEI As System.Windows.Forms.TextBox
    Friend WithEvents chkBIKOU2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkBIKOU1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkHP As System.Windows.Forms.CheckBox
    Friend WithEvents chkMAIL As System.Windows.Forms.CheckBox
    Friend WithEvents chkFAX As System.Windows.Forms.CheckBox
    Friend WithEvents chkTEL As System.Windows.Forms.CheckBox
    Friend WithEvents chkJUSHO As System.Windows.Forms.CheckBox
    Friend WithEvents chkDAIHYO As System.Windows.Forms.CheckBox
    Friend WithEvents chkShamei As System.Windows.Forms.CheckBox
    Friend WithEvents btnImage1 As System.Windows.Forms.Button
    Friend WithEvents txtImgPath1 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtURL As System.Windows.Forms.TextBox
    Friend WithEvents chkYUBIN As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnImage2 As System.Windows.Forms.Button
    Friend WithEvents txtImgPath2 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents numMinus As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents numUDEH As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents numUDSH As System.Windows.Forms.NumericUpDown
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
