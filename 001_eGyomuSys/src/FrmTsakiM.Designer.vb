<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTsakiM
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmTsakiM))
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.txtID = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnADD = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtFURIGANA = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtYUBIN = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtJUSHO = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtTEL = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtFAX = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtMAIL = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtBIKOU = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.TxtURL = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.TxtBUSHO = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.TxtTANTO = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblAUTONO = New System.Windows.Forms.Label
        Me.btnClear = New System.Windows.Forms.Button
        Me.chkSHIIRE = New System.Windows.Forms.CheckBox
        Me.chkGAICHU = New System.Windows.Forms.CheckBox
        Me.txtFKANA = New System.Windows.Forms.TextBox
        Me.btnFilter = New System.Windows.Forms.Button
        Me.txtName = New eGyomuSys.CustomTextBox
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
        Me.DataGridView1.TabIndex = 19
        '
        'txtID
        '
        Me.txtID.BackColor = System.Drawing.Color.FloralWhite
        Me.txtID.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtID.Location = New System.Drawing.Point(106, 41)
        Me.txtID.MaxLength = 5
        Me.txtID.Name = "txtID"
        Me.txtID.Size = New System.Drawing.Size(66, 19)
        Me.txtID.TabIndex = 0
        Me.txtID.Text = "T"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(19, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 12)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "得意先ID"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label3.Location = New System.Drawing.Point(178, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 12)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "(5桁)"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(19, 81)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(31, 12)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "名称"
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
        Me.btnClose.Location = New System.Drawing.Point(646, 315)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 34)
        Me.btnClose.TabIndex = 16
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
        Me.btnADD.ForeColor = System.Drawing.Color.DarkGreen
        Me.btnADD.Location = New System.Drawing.Point(526, 315)
        Me.btnADD.Name = "btnADD"
        Me.btnADD.Size = New System.Drawing.Size(96, 34)
        Me.btnADD.TabIndex = 15
        Me.btnADD.Text = "登録する(&A)"
        Me.btnADD.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(19, 110)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 24)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "ﾌﾘｶﾞﾅ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（半角ｶﾀｶﾅ）"
        '
        'txtFURIGANA
        '
        Me.txtFURIGANA.BackColor = System.Drawing.Color.FloralWhite
        Me.txtFURIGANA.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtFURIGANA.Location = New System.Drawing.Point(106, 113)
        Me.txtFURIGANA.MaxLength = 50
        Me.txtFURIGANA.Name = "txtFURIGANA"
        Me.txtFURIGANA.Size = New System.Drawing.Size(222, 19)
        Me.txtFURIGANA.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(19, 223)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 12)
        Me.Label1.TabIndex = 32
        Me.Label1.Text = "郵便番号"
        '
        'txtYUBIN
        '
        Me.txtYUBIN.BackColor = System.Drawing.Color.FloralWhite
        Me.txtYUBIN.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtYUBIN.Location = New System.Drawing.Point(106, 219)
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
        Me.Label7.TabIndex = 34
        Me.Label7.Text = "住所"
        '
        'txtJUSHO
        '
        Me.txtJUSHO.BackColor = System.Drawing.Color.FloralWhite
        Me.txtJUSHO.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtJUSHO.Location = New System.Drawing.Point(106, 255)
        Me.txtJUSHO.MaxLength = 150
        Me.txtJUSHO.Multiline = True
        Me.txtJUSHO.Name = "txtJUSHO"
        Me.txtJUSHO.Size = New System.Drawing.Size(222, 60)
        Me.txtJUSHO.TabIndex = 6
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(359, 77)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(57, 12)
        Me.Label8.TabIndex = 36
        Me.Label8.Text = "電話番号"
        '
        'txtTEL
        '
        Me.txtTEL.BackColor = System.Drawing.Color.FloralWhite
        Me.txtTEL.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTEL.Location = New System.Drawing.Point(426, 74)
        Me.txtTEL.MaxLength = 15
        Me.txtTEL.Name = "txtTEL"
        Me.txtTEL.Size = New System.Drawing.Size(185, 19)
        Me.txtTEL.TabIndex = 9
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(359, 113)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 12)
        Me.Label9.TabIndex = 38
        Me.Label9.Text = "FAX番号"
        '
        'txtFAX
        '
        Me.txtFAX.BackColor = System.Drawing.Color.FloralWhite
        Me.txtFAX.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtFAX.Location = New System.Drawing.Point(426, 110)
        Me.txtFAX.MaxLength = 15
        Me.txtFAX.Name = "txtFAX"
        Me.txtFAX.Size = New System.Drawing.Size(185, 19)
        Me.txtFAX.TabIndex = 10
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(359, 149)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(45, 12)
        Me.Label10.TabIndex = 40
        Me.Label10.Text = "E-mail"
        '
        'txtMAIL
        '
        Me.txtMAIL.BackColor = System.Drawing.Color.FloralWhite
        Me.txtMAIL.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtMAIL.Location = New System.Drawing.Point(426, 146)
        Me.txtMAIL.MaxLength = 100
        Me.txtMAIL.Name = "txtMAIL"
        Me.txtMAIL.Size = New System.Drawing.Size(289, 19)
        Me.txtMAIL.TabIndex = 11
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(359, 218)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(31, 12)
        Me.Label11.TabIndex = 42
        Me.Label11.Text = "備考"
        '
        'txtBIKOU
        '
        Me.txtBIKOU.BackColor = System.Drawing.Color.FloralWhite
        Me.txtBIKOU.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtBIKOU.Location = New System.Drawing.Point(426, 215)
        Me.txtBIKOU.MaxLength = 150
        Me.txtBIKOU.Multiline = True
        Me.txtBIKOU.Name = "txtBIKOU"
        Me.txtBIKOU.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBIKOU.Size = New System.Drawing.Size(289, 59)
        Me.txtBIKOU.TabIndex = 13
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.Location = New System.Drawing.Point(360, 186)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(30, 12)
        Me.Label12.TabIndex = 44
        Me.Label12.Text = "URL"
        '
        'TxtURL
        '
        Me.TxtURL.BackColor = System.Drawing.Color.FloralWhite
        Me.TxtURL.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtURL.Location = New System.Drawing.Point(426, 182)
        Me.TxtURL.MaxLength = 100
        Me.TxtURL.Name = "TxtURL"
        Me.TxtURL.Size = New System.Drawing.Size(289, 19)
        Me.TxtURL.TabIndex = 12
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.Location = New System.Drawing.Point(19, 150)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(31, 12)
        Me.Label13.TabIndex = 46
        Me.Label13.Text = "部署"
        '
        'TxtBUSHO
        '
        Me.TxtBUSHO.BackColor = System.Drawing.Color.FloralWhite
        Me.TxtBUSHO.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.TxtBUSHO.Location = New System.Drawing.Point(106, 146)
        Me.TxtBUSHO.MaxLength = 50
        Me.TxtBUSHO.Name = "TxtBUSHO"
        Me.TxtBUSHO.Size = New System.Drawing.Size(183, 19)
        Me.TxtBUSHO.TabIndex = 3
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.Location = New System.Drawing.Point(19, 186)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(44, 12)
        Me.Label14.TabIndex = 48
        Me.Label14.Text = "担当者"
        '
        'TxtTANTO
        '
        Me.TxtTANTO.BackColor = System.Drawing.Color.FloralWhite
        Me.TxtTANTO.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.TxtTANTO.Location = New System.Drawing.Point(106, 182)
        Me.TxtTANTO.MaxLength = 50
        Me.TxtTANTO.Name = "TxtTANTO"
        Me.TxtTANTO.Size = New System.Drawing.Size(183, 19)
        Me.TxtTANTO.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(615, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 12)
        Me.Label6.TabIndex = 137
        Me.Label6.Text = "作業中のシステムID"
        '
        'lblAUTONO
        '
        Me.lblAUTONO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAUTONO.Location = New System.Drawing.Point(721, 5)
        Me.lblAUTONO.Name = "lblAUTONO"
        Me.lblAUTONO.Size = New System.Drawing.Size(48, 20)
        Me.lblAUTONO.TabIndex = 136
        Me.lblAUTONO.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.SystemColors.Control
        Me.btnClear.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClear.Image = CType(resources.GetObject("btnClear.Image"), System.Drawing.Image)
        Me.btnClear.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnClear.Location = New System.Drawing.Point(406, 315)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(96, 34)
        Me.btnClear.TabIndex = 14
        Me.btnClear.Text = "クリア"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'chkSHIIRE
        '
        Me.chkSHIIRE.AutoSize = True
        Me.chkSHIIRE.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSHIIRE.Location = New System.Drawing.Point(361, 41)
        Me.chkSHIIRE.Name = "chkSHIIRE"
        Me.chkSHIIRE.Size = New System.Drawing.Size(177, 17)
        Me.chkSHIIRE.TabIndex = 7
        Me.chkSHIIRE.Text = "仕入先情報として参照する"
        Me.chkSHIIRE.UseVisualStyleBackColor = True
        '
        'chkGAICHU
        '
        Me.chkGAICHU.AutoSize = True
        Me.chkGAICHU.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkGAICHU.Location = New System.Drawing.Point(552, 41)
        Me.chkGAICHU.Name = "chkGAICHU"
        Me.chkGAICHU.Size = New System.Drawing.Size(177, 17)
        Me.chkGAICHU.TabIndex = 8
        Me.chkGAICHU.Text = "外注先情報として参照する"
        Me.chkGAICHU.UseVisualStyleBackColor = True
        '
        'txtFKANA
        '
        Me.txtFKANA.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.txtFKANA.Location = New System.Drawing.Point(22, 346)
        Me.txtFKANA.Name = "txtFKANA"
        Me.txtFKANA.Size = New System.Drawing.Size(100, 19)
        Me.txtFKANA.TabIndex = 17
        '
        'btnFilter
        '
        Me.btnFilter.Location = New System.Drawing.Point(131, 344)
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.Size = New System.Drawing.Size(115, 23)
        Me.btnFilter.TabIndex = 18
        Me.btnFilter.Text = "ﾌﾘｶﾞﾅ絞り込み"
        Me.btnFilter.UseVisualStyleBackColor = True
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(106, 78)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(222, 19)
        Me.txtName.TabIndex = 1
        '
        'FrmTsakiM
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PapayaWhip
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(800, 618)
        Me.Controls.Add(Me.btnFilter)
        Me.Controls.Add(Me.txtFKANA)
        Me.Controls.Add(Me.chkGAICHU)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.chkSHIIRE)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblAUTONO)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.TxtTANTO)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.TxtBUSHO)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.TxtURL)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtBIKOU)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtMAIL)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtFAX)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtTEL)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtJUSHO)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtYUBIN)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtFURIGANA)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtID)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnADD)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmTsakiM"
        Me.ShowInTaskbar = False
        Me.Text = "得意先情報登録修正フォーム"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents btnADD As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtFURIGANA As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtYUBIN As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtJUSHO As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtTEL As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtFAX As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtMAIL As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtBIKOU As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TxtURL As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TxtBUSHO As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TxtTANTO As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblAUTONO As System.Windows.Forms.Label
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents chkSHIIRE As System.Windows.Forms.CheckBox
    Friend WithEvents txtName As eGyomuSys.CustomTextBox
    Friend WithEvents chkGAICHU As System.Windows.Forms.CheckBox
    Friend WithEvents txtFKANA As System.Windows.Forms.TextBox
    Friend WithEvents btnFilter As System.Windows.Forms.Button
End Class
