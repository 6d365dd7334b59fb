<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShain
    Inherits System.Windows.Forms.Form

    'Form は dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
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
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtID = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtName = New eGyomuSys.CustomTextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtFURIGANA = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.TxtBUSHO = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtPASS = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtYUBIN = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtJUSHO = New System.Windows.Forms.TextBox
        Me.chkMKENGEN = New System.Windows.Forms.CheckBox
        Me.chkDKENGEN = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtTEL = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtKEITAI = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtMAIL = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtKINKYU = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtBIKOU = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtBIRTH = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtMENKYO = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtSHIKAKU = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtKENKO = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.cmbROUMU = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblAUTONO = New System.Windows.Forms.Label
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnADD = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.txtFKANA = New System.Windows.Forms.TextBox
        Me.btnFilter = New System.Windows.Forms.Button
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DataGridView1.Location = New System.Drawing.Point(21, 370)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(773, 246)
        Me.DataGridView1.TabIndex = 25
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(19, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 12)
        Me.Label2.Text = "社員ID"
        '
        'txtID
        '
        Me.txtID.BackColor = System.Drawing.Color.FloralWhite
        Me.txtID.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtID.Location = New System.Drawing.Point(96, 41)
        Me.txtID.MaxLength = 10
        Me.txtID.Name = "txtID"
        Me.txtID.Size = New System.Drawing.Size(91, 19)
        Me.txtID.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(19, 81)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(31, 12)
        Me.Label5.Text = "氏名"
        '
        'txtName
        '
        Me.txtName.BackColor = System.Drawing.Color.FloralWhite
        Me.txtName.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtName.Location = New System.Drawing.Point(96, 78)
        Me.txtName.MaxLength = 50
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(180, 19)
        Me.txtName.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(19, 110)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 24)
        Me.Label4.Text = "ﾌﾘｶﾞﾅ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（半角ｶﾀｶﾅ）"
        '
        'txtFURIGANA
        '
        Me.txtFURIGANA.BackColor = System.Drawing.Color.FloralWhite
        Me.txtFURIGANA.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.txtFURIGANA.Location = New System.Drawing.Point(96, 113)
        Me.txtFURIGANA.MaxLength = 50
        Me.txtFURIGANA.Name = "txtFURIGANA"
        Me.txtFURIGANA.Size = New System.Drawing.Size(180, 19)
        Me.txtFURIGANA.TabIndex = 2
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.Location = New System.Drawing.Point(19, 150)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(31, 12)
        Me.Label13.Text = "部署"
        '
        'TxtBUSHO
        '
        Me.TxtBUSHO.BackColor = System.Drawing.Color.FloralWhite
        Me.TxtBUSHO.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.TxtBUSHO.Location = New System.Drawing.Point(96, 146)
        Me.TxtBUSHO.MaxLength = 50
        Me.TxtBUSHO.Name = "TxtBUSHO"
        Me.TxtBUSHO.Size = New System.Drawing.Size(180, 19)
        Me.TxtBUSHO.TabIndex = 3
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.Location = New System.Drawing.Point(19, 186)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(64, 12)
        Me.Label14.Text = "パスワード"
        '
        'txtPASS
        '
        Me.txtPASS.BackColor = System.Drawing.Color.FloralWhite
        Me.txtPASS.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPASS.Location = New System.Drawing.Point(96, 182)
        Me.txtPASS.MaxLength = 20
        Me.txtPASS.Name = "txtPASS"
        Me.txtPASS.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPASS.Size = New System.Drawing.Size(180, 19)
        Me.txtPASS.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(19, 223)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 12)
        Me.Label1.Text = "郵便番号"
        '
        'txtYUBIN
        '
        Me.txtYUBIN.BackColor = System.Drawing.Color.FloralWhite
        Me.txtYUBIN.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtYUBIN.Location = New System.Drawing.Point(96, 219)
        Me.txtYUBIN.MaxLength = 8
        Me.txtYUBIN.Name = "txtYUBIN"
        Me.txtYUBIN.Size = New System.Drawing.Size(91, 19)
        Me.txtYUBIN.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(19, 259)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(31, 12)
        Me.Label7.Text = "住所"
        '
        'txtJUSHO
        '
        Me.txtJUSHO.BackColor = System.Drawing.Color.FloralWhite
        Me.txtJUSHO.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtJUSHO.Location = New System.Drawing.Point(96, 255)
        Me.txtJUSHO.MaxLength = 150
        Me.txtJUSHO.Multiline = True
        Me.txtJUSHO.Name = "txtJUSHO"
        Me.txtJUSHO.Size = New System.Drawing.Size(180, 60)
        Me.txtJUSHO.TabIndex = 6
        '
        'chkMKENGEN
        '
        Me.chkMKENGEN.AutoSize = True
        Me.chkMKENGEN.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkMKENGEN.Location = New System.Drawing.Point(291, 41)
        Me.chkMKENGEN.Name = "chkMKENGEN"
        Me.chkMKENGEN.Size = New System.Drawing.Size(140, 17)
        Me.chkMKENGEN.TabIndex = 7
        Me.chkMKENGEN.Text = "マスター管理権限"
        Me.chkMKENGEN.UseVisualStyleBackColor = True
        '
        'chkDKENGEN
        '
        Me.chkDKENGEN.AutoSize = True
        Me.chkDKENGEN.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkDKENGEN.Location = New System.Drawing.Point(470, 41)
        Me.chkDKENGEN.Name = "chkDKENGEN"
        Me.chkDKENGEN.Size = New System.Drawing.Size(140, 17)
        Me.chkDKENGEN.TabIndex = 8
        Me.chkDKENGEN.Text = "データ管理権限"
        Me.chkDKENGEN.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(290, 77)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(57, 12)
        Me.Label8.Text = "電話番号"
        '
        'txtTEL
        '
        Me.txtTEL.BackColor = System.Drawing.Color.FloralWhite
        Me.txtTEL.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTEL.Location = New System.Drawing.Point(360, 74)
        Me.txtTEL.MaxLength = 15
        Me.txtTEL.Name = "txtTEL"
        Me.txtTEL.Size = New System.Drawing.Size(160, 19)
        Me.txtTEL.TabIndex = 9
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(290, 113)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(57, 12)
        Me.Label9.Text = "携帯電話"
        '
        'txtKEITAI
        '
        Me.txtKEITAI.BackColor = System.Drawing.Color.FloralWhite
        Me.txtKEITAI.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtKEITAI.Location = New System.Drawing.Point(360, 110)
        Me.txtKEITAI.MaxLength = 15
        Me.txtKEITAI.Name = "txtKEITAI"
        Me.txtKEITAI.Size = New System.Drawing.Size(160, 19)
        Me.txtKEITAI.TabIndex = 10
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(290, 149)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(45, 12)
        Me.Label10.Text = "E-mail"
        '
        'txtMAIL
        '
        Me.txtMAIL.BackColor = System.Drawing.Color.FloralWhite
        Me.txtMAIL.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtMAIL.Location = New System.Drawing.Point(360, 146)
        Me.txtMAIL.MaxLength = 100
        Me.txtMAIL.Name = "txtMAIL"
        Me.txtMAIL.Size = New System.Drawing.Size(160, 19)
        Me.txtMAIL.TabIndex = 11
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.Location = New System.Drawing.Point(290, 186)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(70, 12)
        Me.Label12.Text = "緊急連絡先"
        '
        'txtKINKYU
        '
        Me.txtKINKYU.BackColor = System.Drawing.Color.FloralWhite
        Me.txtKINKYU.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtKINKYU.Location = New System.Drawing.Point(360, 182)
        Me.txtKINKYU.MaxLength = 50
        Me.txtKINKYU.Name = "txtKINKYU"
        Me.txtKINKYU.Size = New System.Drawing.Size(160, 19)
        Me.txtKINKYU.TabIndex = 12
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(535, 186)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(31, 12)
        Me.Label11.Text = "備考"
        '
        'txtBIKOU
        '
        Me.txtBIKOU.BackColor = System.Drawing.Color.FloralWhite
        Me.txtBIKOU.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtBIKOU.Location = New System.Drawing.Point(620, 182)
        Me.txtBIKOU.MaxLength = 150
        Me.txtBIKOU.Multiline = True
        Me.txtBIKOU.Name = "txtBIKOU"
        Me.txtBIKOU.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBIKOU.Size = New System.Drawing.Size(160, 92)
        Me.txtBIKOU.TabIndex = 13
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.Location = New System.Drawing.Point(290, 223)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(57, 12)
        Me.Label15.Text = "生年月日"
        '
        'txtBIRTH
        '
        Me.txtBIRTH.BackColor = System.Drawing.Color.FloralWhite
        Me.txtBIRTH.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtBIRTH.Location = New System.Drawing.Point(360, 219)
        Me.txtBIRTH.MaxLength = 10
        Me.txtBIRTH.Name = "txtBIRTH"
        Me.txtBIRTH.Size = New System.Drawing.Size(91, 19)
        Me.txtBIRTH.TabIndex = 14
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.Location = New System.Drawing.Point(535, 77)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(70, 12)
        Me.Label16.Text = "免許・資格"
        '
        'txtMENKYO
        '
        Me.txtMENKYO.BackColor = System.Drawing.Color.FloralWhite
        Me.txtMENKYO.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtMENKYO.Location = New System.Drawing.Point(620, 74)
        Me.txtMENKYO.MaxLength = 100
        Me.txtMENKYO.Name = "txtMENKYO"
        Me.txtMENKYO.Size = New System.Drawing.Size(160, 19)
        Me.txtMENKYO.TabIndex = 15
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.Location = New System.Drawing.Point(535, 113)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(83, 12)
        Me.Label17.Text = "資格ファイル"
        '
        'txtSHIKAKU
        '
        Me.txtSHIKAKU.BackColor = System.Drawing.Color.FloralWhite
        Me.txtSHIKAKU.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtSHIKAKU.Location = New System.Drawing.Point(620, 110)
        Me.txtSHIKAKU.MaxLength = 150
        Me.txtSHIKAKU.Name = "txtSHIKAKU"
        Me.txtSHIKAKU.Size = New System.Drawing.Size(160, 19)
        Me.txtSHIKAKU.TabIndex = 16
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label18.Location = New System.Drawing.Point(535, 149)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(57, 12)
        Me.Label18.Text = "健康保険"
        '
        'txtKENKO
        '
        Me.txtKENKO.BackColor = System.Drawing.Color.FloralWhite
        Me.txtKENKO.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtKENKO.Location = New System.Drawing.Point(620, 146)
        Me.txtKENKO.MaxLength = 50
        Me.txtKENKO.Name = "txtKENKO"
        Me.txtKENKO.Size = New System.Drawing.Size(160, 19)
        Me.txtKENKO.TabIndex = 17
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label19.Location = New System.Drawing.Point(290, 259)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(57, 12)
        Me.Label19.Text = "労務単価"
        '
        'cmbROUMU
        '
        Me.cmbROUMU.BackColor = System.Drawing.Color.FloralWhite
        Me.cmbROUMU.FormattingEnabled = True
        Me.cmbROUMU.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmbROUMU.Location = New System.Drawing.Point(360, 255)
        Me.cmbROUMU.Name = "cmbROUMU"
        Me.cmbROUMU.Size = New System.Drawing.Size(160, 20)
        Me.cmbROUMU.TabIndex = 18
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(615, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 12)
        Me.Label6.Text = "作業中のシステムID"
        '
        'lblAUTONO
        '
        Me.lblAUTONO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAUTONO.Location = New System.Drawing.Point(721, 5)
        Me.lblAUTONO.Name = "lblAUTONO"
        Me.lblAUTONO.Size = New System.Drawing.Size(48, 20)
        Me.lblAUTONO.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.SystemColors.Control
        Me.btnClear.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClear.Location = New System.Drawing.Point(406, 315)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(96, 34)
        Me.btnClear.TabIndex = 19
        Me.btnClear.Text = "クリア"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnADD
        '
        Me.btnADD.BackColor = System.Drawing.SystemColors.Control
        Me.btnADD.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnADD.ForeColor = System.Drawing.Color.DarkGreen
        Me.btnADD.Location = New System.Drawing.Point(526, 315)
        Me.btnADD.Name = "btnADD"
        Me.btnADD.Size = New System.Drawing.Size(96, 34)
        Me.btnADD.TabIndex = 20
        Me.btnADD.Text = "登録する(&A)"
        Me.btnADD.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.SaddleBrown
        Me.btnClose.Location = New System.Drawing.Point(646, 315)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 34)
        Me.btnClose.TabIndex = 21
        Me.btnClose.Text = "閉じる(&C)"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'txtFKANA
        '
        Me.txtFKANA.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.txtFKANA.Location = New System.Drawing.Point(22, 346)
        Me.txtFKANA.Name = "txtFKANA"
        Me.txtFKANA.Size = New System.Drawing.Size(100, 19)
        Me.txtFKANA.TabIndex = 22
        '
        'btnFilter
        '
        Me.btnFilter.Location = New System.Drawing.Point(131, 344)
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.Size = New System.Drawing.Size(115, 23)
        Me.btnFilter.TabIndex = 23
        Me.btnFilter.Text = "ﾌﾘｶﾞﾅ絞り込み"
        Me.btnFilter.UseVisualStyleBackColor = True
        '
        'frmShain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PapayaWhip
        Me.ClientSize = New System.Drawing.Size(800, 618)
        Me.Controls.Add(Me.btnFilter)
        Me.Controls.Add(Me.txtFKANA)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnADD)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.lblAUTONO)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cmbROUMU)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.txtKENKO)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.txtSHIKAKU)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.txtMENKYO)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.txtBIRTH)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txtBIKOU)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtKINKYU)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtMAIL)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtKEITAI)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtTEL)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.chkDKENGEN)
        Me.Controls.Add(Me.chkMKENGEN)
        Me.Controls.Add(Me.txtJUSHO)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtYUBIN)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtPASS)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.TxtBUSHO)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtFURIGANA)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtID)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.DataGridView1)
        Me.Name = "frmShain"
        Me.ShowInTaskbar = False
        Me.Text = "社員情報登録修正フォーム"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtName As eGyomuSys.CustomTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtFURIGANA As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TxtBUSHO As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtPASS As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtYUBIN As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtJUSHO As System.Windows.Forms.TextBox
    Friend WithEvents chkMKENGEN As System.Windows.Forms.CheckBox
    Friend WithEvents chkDKENGEN As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtTEL As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtKEITAI As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtMAIL As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtKINKYU As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtBIKOU As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtBIRTH As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtMENKYO As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtSHIKAKU As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtKENKO As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cmbROUMU As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblAUTONO As System.Windows.Forms.Label
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnADD As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents txtFKANA As System.Windows.Forms.TextBox
    Friend WithEvents btnFilter As System.Windows.Forms.Button
End Class
