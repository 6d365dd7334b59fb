<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKenmei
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtID = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtEDA = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtName = New eGyomuSys.CustomTextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtFURIGANA = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmbSHAIN = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.cmbTSAKI = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.dtpKOUKIS = New System.Windows.Forms.DateTimePicker
        Me.Label10 = New System.Windows.Forms.Label
        Me.dtpKOUKIE = New System.Windows.Forms.DateTimePicker
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtTKINGAKU = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.dtpYKIGEN = New System.Windows.Forms.DateTimePicker
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblAUTONO = New System.Windows.Forms.Label
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnADD = New System.Windows.Forms.Button
        Me.btnDEL = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(23, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "登録する件名を入力して下さい" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "一覧の件名を選択すると修正・削除ができます"
        '
        'ListBox1
        '
        Me.ListBox1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 15
        Me.ListBox1.Location = New System.Drawing.Point(27, 71)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(383, 364)
        Me.ListBox1.TabIndex = 15
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(425, 74)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "件名ID"
        '
        'txtID
        '
        Me.txtID.BackColor = System.Drawing.Color.FloralWhite
        Me.txtID.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtID.Location = New System.Drawing.Point(500, 71)
        Me.txtID.MaxLength = 10
        Me.txtID.Name = "txtID"
        Me.txtID.Size = New System.Drawing.Size(91, 19)
        Me.txtID.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(595, 74)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "-"
        '
        'txtEDA
        '
        Me.txtEDA.BackColor = System.Drawing.Color.FloralWhite
        Me.txtEDA.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtEDA.Location = New System.Drawing.Point(610, 71)
        Me.txtEDA.MaxLength = 3
        Me.txtEDA.Name = "txtEDA"
        Me.txtEDA.Size = New System.Drawing.Size(40, 19)
        Me.txtEDA.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(425, 110)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "件名"
        '
        'txtName
        '
        Me.txtName.BackColor = System.Drawing.Color.FloralWhite
        Me.txtName.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtName.Location = New System.Drawing.Point(500, 107)
        Me.txtName.MaxLength = 100
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(260, 19)
        Me.txtName.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(425, 140)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "ﾌﾘｶﾞﾅ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（半角ｶﾀｶﾅ）"
        '
        'txtFURIGANA
        '
        Me.txtFURIGANA.BackColor = System.Drawing.Color.FloralWhite
        Me.txtFURIGANA.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.txtFURIGANA.Location = New System.Drawing.Point(500, 143)
        Me.txtFURIGANA.MaxLength = 100
        Me.txtFURIGANA.Name = "txtFURIGANA"
        Me.txtFURIGANA.Size = New System.Drawing.Size(260, 19)
        Me.txtFURIGANA.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(425, 182)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "担当者"
        '
        'cmbSHAIN
        '
        Me.cmbSHAIN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSHAIN.FormattingEnabled = True
        Me.cmbSHAIN.Location = New System.Drawing.Point(500, 179)
        Me.cmbSHAIN.Name = "cmbSHAIN"
        Me.cmbSHAIN.Size = New System.Drawing.Size(200, 20)
        Me.cmbSHAIN.TabIndex = 4
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(425, 218)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "受注先"
        '
        'cmbTSAKI
        '
        Me.cmbTSAKI.FormattingEnabled = True
        Me.cmbTSAKI.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.cmbTSAKI.Location = New System.Drawing.Point(500, 215)
        Me.cmbTSAKI.MaxLength = 100
        Me.cmbTSAKI.Name = "cmbTSAKI"
        Me.cmbTSAKI.Size = New System.Drawing.Size(260, 20)
        Me.cmbTSAKI.TabIndex = 5
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(425, 254)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "工期"
        '
        'dtpKOUKIS
        '
        Me.dtpKOUKIS.CustomFormat = "yyyy/MM/dd"
        Me.dtpKOUKIS.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpKOUKIS.Location = New System.Drawing.Point(500, 251)
        Me.dtpKOUKIS.Name = "dtpKOUKIS"
        Me.dtpKOUKIS.Size = New System.Drawing.Size(110, 19)
        Me.dtpKOUKIS.TabIndex = 6
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(615, 254)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "～"
        '
        'dtpKOUKIE
        '
        Me.dtpKOUKIE.CustomFormat = "yyyy/MM/dd"
        Me.dtpKOUKIE.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpKOUKIE.Location = New System.Drawing.Point(635, 251)
        Me.dtpKOUKIE.Name = "dtpKOUKIE"
        Me.dtpKOUKIE.Size = New System.Drawing.Size(110, 19)
        Me.dtpKOUKIE.TabIndex = 7
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(425, 290)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "受注金額"
        '
        'txtTKINGAKU
        '
        Me.txtTKINGAKU.BackColor = System.Drawing.Color.FloralWhite
        Me.txtTKINGAKU.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTKINGAKU.Location = New System.Drawing.Point(500, 287)
        Me.txtTKINGAKU.MaxLength = 15
        Me.txtTKINGAKU.Name = "txtTKINGAKU"
        Me.txtTKINGAKU.Size = New System.Drawing.Size(120, 19)
        Me.txtTKINGAKU.TabIndex = 8
        Me.txtTKINGAKU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.Location = New System.Drawing.Point(425, 326)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "有効期限"
        '
        'dtpYKIGEN
        '
        Me.dtpYKIGEN.CustomFormat = "yyyy/MM/dd"
        Me.dtpYKIGEN.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpYKIGEN.Location = New System.Drawing.Point(500, 323)
        Me.dtpYKIGEN.Name = "dtpYKIGEN"
        Me.dtpYKIGEN.Size = New System.Drawing.Size(110, 19)
        Me.dtpYKIGEN.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(640, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "作業中のシステムID"
        '
        'lblAUTONO
        '
        Me.lblAUTONO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAUTONO.Location = New System.Drawing.Point(746, 36)
        Me.lblAUTONO.Name = "lblAUTONO"
        Me.lblAUTONO.Size = New System.Drawing.Size(48, 20)
        Me.lblAUTONO.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.SystemColors.Control
        Me.btnClear.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClear.Location = New System.Drawing.Point(425, 380)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(90, 34)
        Me.btnClear.TabIndex = 10
        Me.btnClear.Text = "クリア"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnADD
        '
        Me.btnADD.BackColor = System.Drawing.SystemColors.Control
        Me.btnADD.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnADD.ForeColor = System.Drawing.Color.DarkGreen
        Me.btnADD.Location = New System.Drawing.Point(520, 380)
        Me.btnADD.Name = "btnADD"
        Me.btnADD.Size = New System.Drawing.Size(90, 34)
        Me.btnADD.TabIndex = 11
        Me.btnADD.Text = "登録する(&A)"
        Me.btnADD.UseVisualStyleBackColor = True
        '
        'btnDEL
        '
        Me.btnDEL.BackColor = System.Drawing.SystemColors.Control
        Me.btnDEL.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnDEL.ForeColor = System.Drawing.Color.Red
        Me.btnDEL.Location = New System.Drawing.Point(615, 380)
        Me.btnDEL.Name = "btnDEL"
        Me.btnDEL.Size = New System.Drawing.Size(90, 34)
        Me.btnDEL.TabIndex = 12
        Me.btnDEL.Text = "削除する(&D)"
        Me.btnDEL.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.SaddleBrown
        Me.btnClose.Location = New System.Drawing.Point(710, 380)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 34)
        Me.btnClose.TabIndex = 13
        Me.btnClose.Text = "閉じる(&C)"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmKenmei
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PapayaWhip
        Me.ClientSize = New System.Drawing.Size(820, 460)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnDEL)
        Me.Controls.Add(Me.btnADD)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.lblAUTONO)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.dtpYKIGEN)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtTKINGAKU)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.dtpKOUKIE)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.dtpKOUKIS)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.cmbTSAKI)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cmbSHAIN)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtFURIGANA)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtEDA)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtID)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmKenmei"
        Me.ShowInTaskbar = False
        Me.Text = "件名登録"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtEDA As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtName As eGyomuSys.CustomTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtFURIGANA As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbSHAIN As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbTSAKI As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents dtpKOUKIS As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents dtpKOUKIE As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtTKINGAKU As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents dtpYKIGEN As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblAUTONO As System.Windows.Forms.Label
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnADD As System.Windows.Forms.Button
    Friend WithEvents btnDEL As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
