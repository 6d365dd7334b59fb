<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGAICHU_MITU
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
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtKENMEIEDA = New System.Windows.Forms.TextBox
        Me.btnKenmei = New System.Windows.Forms.Button
        Me.txtKenmeiID = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtKENMEI = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnMITU = New System.Windows.Forms.Button
        Me.Label12 = New System.Windows.Forms.Label
        Me.cmbGAICHU = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtGAINAME = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.cmbBUNRUI = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtNAME = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtSURYO = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtTANKA = New System.Windows.Forms.TextBox
        Me.chkUPDATE = New System.Windows.Forms.CheckBox
        Me.lblAUTONO = New System.Windows.Forms.Label
        Me.btnADD = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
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
        Me.txtKENMEI.Location = New System.Drawing.Point(354, 19)
        Me.txtKENMEI.MaxLength = 50
        Me.txtKENMEI.Name = "txtKENMEI"
        Me.txtKENMEI.ReadOnly = True
        Me.txtKENMEI.Size = New System.Drawing.Size(447, 20)
        Me.txtKENMEI.TabIndex = 113
        Me.txtKENMEI.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(11, 366)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(109, 12)
        Me.Label2.TabIndex = 166
        Me.Label2.Text = "登録済み外注予算リスト"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Wheat
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.btnMITU)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.cmbGAICHU)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.txtGAINAME)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.cmbBUNRUI)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.txtNAME)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.txtSURYO)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.txtTANKA)
        Me.GroupBox3.Controls.Add(Me.chkUPDATE)
        Me.GroupBox3.Controls.Add(Me.lblAUTONO)
        Me.GroupBox3.Controls.Add(Me.btnADD)
        Me.GroupBox3.Controls.Add(Me.btnClear)
        Me.GroupBox3.Controls.Add(Me.btnClose)
        Me.GroupBox3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(8, 67)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(809, 283)
        Me.GroupBox3.TabIndex = 184
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "登録データ"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(200, 12)
        Me.Label3.TabIndex = 200
        Me.Label3.Text = "見積明細から分類・名称・数量を取り込みます"
        '
        'btnMITU
        '
        Me.btnMITU.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMITU.Location = New System.Drawing.Point(13, 44)
        Me.btnMITU.Name = "btnMITU"
        Me.btnMITU.Size = New System.Drawing.Size(120, 24)
        Me.btnMITU.TabIndex = 1
        Me.btnMITU.Text = "見積から選択"
        Me.btnMITU.UseVisualStyleBackColor = True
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
        'cmbGAICHU
        '
        Me.cmbGAICHU.FormattingEnabled = True
        Me.cmbGAICHU.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbGAICHU.Location = New System.Drawing.Point(447, 27)
        Me.cmbGAICHU.Name = "cmbGAICHU"
        Me.cmbGAICHU.Size = New System.Drawing.Size(276, 27)
        Me.cmbGAICHU.TabIndex = 2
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
        Me.txtGAINAME.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtGAINAME.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtGAINAME.Location = New System.Drawing.Point(447, 58)
        Me.txtGAINAME.Name = "txtGAINAME"
        Me.txtGAINAME.Size = New System.Drawing.Size(276, 23)
        Me.txtGAINAME.TabIndex = 3
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(389, 98)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(58, 12)
        Me.Label15.TabIndex = 215
        Me.Label15.Text = "分類リスト"
        '
        'cmbBUNRUI
        '
        Me.cmbBUNRUI.FormattingEnabled = True
        Me.cmbBUNRUI.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbBUNRUI.Location = New System.Drawing.Point(447, 94)
        Me.cmbBUNRUI.Name = "cmbBUNRUI"
        Me.cmbBUNRUI.Size = New System.Drawing.Size(189, 20)
        Me.cmbBUNRUI.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(389, 115)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(57, 24)
        Me.Label4.TabIndex = 201
        Me.Label4.Text = "登録" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "作業名称"
        '
        'txtNAME
        '
        Me.txtNAME.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtNAME.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtNAME.Location = New System.Drawing.Point(447, 119)
        Me.txtNAME.Name = "txtNAME"
        Me.txtNAME.Size = New System.Drawing.Size(347, 19)
        Me.txtNAME.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(389, 154)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(31, 12)
        Me.Label5.TabIndex = 202
        Me.Label5.Text = "数量"
        '
        'txtSURYO
        '
        Me.txtSURYO.ImeMode = System.Windows.Forms.ImeMode.[Off]
        Me.txtSURYO.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSURYO.Location = New System.Drawing.Point(447, 151)
        Me.txtSURYO.Name = "txtSURYO"
        Me.txtSURYO.Size = New System.Drawing.Size(66, 19)
        Me.txtSURYO.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(530, 154)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 12)
        Me.Label1.TabIndex = 195
        Me.Label1.Text = "単価"
        '
        'txtTANKA
        '
        Me.txtTANKA.ImeMode = System.Windows.Forms.ImeMode.[Off]
        Me.txtTANKA.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTANKA.Location = New System.Drawing.Point(565, 151)
        Me.txtTANKA.Name = "txtTANKA"
        Me.txtTANKA.Size = New System.Drawing.Size(124, 19)
        Me.txtTANKA.TabIndex = 7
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
        'lblAUTONO
        '
        Me.lblAUTONO.AutoSize = True
        Me.lblAUTONO.Location = New System.Drawing.Point(458, 241)
        Me.lblAUTONO.Name = "lblAUTONO"
        Me.lblAUTONO.Size = New System.Drawing.Size(40, 12)
        Me.lblAUTONO.TabIndex = 211
        Me.lblAUTONO.Text = "-----"
        '
        'btnADD
        '
        Me.btnADD.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnADD.ForeColor = System.Drawing.Color.RoyalBlue
        Me.btnADD.Location = New System.Drawing.Point(504, 237)
        Me.btnADD.Name = "btnADD"
        Me.btnADD.Size = New System.Drawing.Size(88, 34)
        Me.btnADD.TabIndex = 11
        Me.btnADD.Text = "登録"
        Me.btnADD.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClear.ForeColor = System.Drawing.Color.Brown
        Me.btnClear.Location = New System.Drawing.Point(605, 237)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(88, 34)
        Me.btnClear.TabIndex = 170
        Me.btnClear.TabStop = False
        Me.btnClear.Text = "クリア"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.SaddleBrown
        Me.btnClose.Location = New System.Drawing.Point(706, 237)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(88, 34)
        Me.btnClose.TabIndex = 209
        Me.btnClose.Text = "閉じる(&C)"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmGAICHU_MITU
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
        Me.Name = "frmGAICHU_MITU"
        Me.Text = "外注予算入力フォーム"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtKENMEIEDA As System.Windows.Forms.TextBox
    Friend WithEvents btnKenmei As System.Windows.Forms.Button
    Friend WithEvents txtKenmeiID As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtKENMEI As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnMITU As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cmbGAICHU As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtGAINAME As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cmbBUNRUI As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtNAME As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtSURYO As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTANKA As System.Windows.Forms.TextBox
    Friend WithEvents chkUPDATE As System.Windows.Forms.CheckBox
    Friend WithEvents lblAUTONO As System.Windows.Forms.Label
    Friend WithEvents btnADD As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
