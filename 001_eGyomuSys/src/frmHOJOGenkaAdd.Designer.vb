<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHOJOGenkaAdd
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtIID = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtNAME = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtKIKAKU = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtZTANKA = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtZTANI = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtZROOT = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtBUNRUI = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.cmbHANI = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.cmbMODES = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtCALID = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtTNAME = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtVIEWNAME = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtTANI = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtSURYO = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtTANKA = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtWARIMASI = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtSETU1 = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtSETU2 = New System.Windows.Forms.TextBox
        Me.lblStatus = New System.Windows.Forms.Label
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.btnADD = New System.Windows.Forms.Button
        Me.btnCLOSE = New System.Windows.Forms.Button
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(700, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "指定したマスターデータに付く補助項目を入力して「登録」をクリックしてください。"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtIID)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtNAME)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtKIKAKU)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtZTANKA)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtZTANI)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtZROOT)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtBUNRUI)
        Me.GroupBox1.BackColor = System.Drawing.Color.PapayaWhip
        Me.GroupBox1.Location = New System.Drawing.Point(12, 36)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(742, 78)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.Text = "対象マスター"
        Me.GroupBox1.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "ﾏｽﾀｰID"
        '
        'txtIID
        '
        Me.txtIID.ReadOnly = True
        Me.txtIID.TabStop = False
        Me.txtIID.Location = New System.Drawing.Point(80, 20)
        Me.txtIID.Name = "txtIID"
        Me.txtIID.Size = New System.Drawing.Size(100, 19)
        Me.txtIID.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(260, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 12)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "名称"
        '
        'txtNAME
        '
        Me.txtNAME.ReadOnly = True
        Me.txtNAME.TabStop = False
        Me.txtNAME.Location = New System.Drawing.Point(330, 20)
        Me.txtNAME.Name = "txtNAME"
        Me.txtNAME.Size = New System.Drawing.Size(160, 19)
        Me.txtNAME.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(500, 23)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 12)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "規格"
        '
        'txtKIKAKU
        '
        Me.txtKIKAKU.ReadOnly = True
        Me.txtKIKAKU.TabStop = False
        Me.txtKIKAKU.Location = New System.Drawing.Point(555, 20)
        Me.txtKIKAKU.Name = "txtKIKAKU"
        Me.txtKIKAKU.Size = New System.Drawing.Size(160, 19)
        Me.txtKIKAKU.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 49)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 12)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "単価"
        '
        'txtZTANKA
        '
        Me.txtZTANKA.ReadOnly = True
        Me.txtZTANKA.TabStop = False
        Me.txtZTANKA.Location = New System.Drawing.Point(80, 46)
        Me.txtZTANKA.Name = "txtZTANKA"
        Me.txtZTANKA.Size = New System.Drawing.Size(100, 19)
        Me.txtZTANKA.TabIndex = 7
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(260, 49)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 12)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "単位"
        '
        'txtZTANI
        '
        Me.txtZTANI.ReadOnly = True
        Me.txtZTANI.TabStop = False
        Me.txtZTANI.Location = New System.Drawing.Point(330, 46)
        Me.txtZTANI.Name = "txtZTANI"
        Me.txtZTANI.Size = New System.Drawing.Size(60, 19)
        Me.txtZTANI.TabIndex = 9
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(400, 49)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 12)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "大分類"
        '
        'txtZROOT
        '
        Me.txtZROOT.ReadOnly = True
        Me.txtZROOT.TabStop = False
        Me.txtZROOT.Location = New System.Drawing.Point(455, 46)
        Me.txtZROOT.Name = "txtZROOT"
        Me.txtZROOT.Size = New System.Drawing.Size(110, 19)
        Me.txtZROOT.TabIndex = 11
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(580, 49)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 12)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "小分類"
        '
        'txtBUNRUI
        '
        Me.txtBUNRUI.ReadOnly = True
        Me.txtBUNRUI.TabStop = False
        Me.txtBUNRUI.Location = New System.Drawing.Point(635, 46)
        Me.txtBUNRUI.Name = "txtBUNRUI"
        Me.txtBUNRUI.Size = New System.Drawing.Size(100, 19)
        Me.txtBUNRUI.TabIndex = 13
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.cmbHANI)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.cmbMODES)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.txtCALID)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.txtTNAME)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.txtVIEWNAME)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.txtTANI)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.txtSURYO)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.txtTANKA)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.txtWARIMASI)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.txtSETU1)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.txtSETU2)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 120)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(742, 136)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.Text = "補助項目"
        Me.GroupBox2.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 23)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(80, 12)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "有効範囲"
        '
        'cmbHANI
        '
        Me.cmbHANI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHANI.Location = New System.Drawing.Point(95, 20)
        Me.cmbHANI.Name = "cmbHANI"
        Me.cmbHANI.Size = New System.Drawing.Size(130, 20)
        Me.cmbHANI.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(260, 23)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(80, 12)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "ｶﾃｺﾞﾘ"
        '
        'cmbMODES
        '
        Me.cmbMODES.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMODES.Location = New System.Drawing.Point(345, 20)
        Me.cmbMODES.Name = "cmbMODES"
        Me.cmbMODES.Size = New System.Drawing.Size(130, 20)
        Me.cmbMODES.TabIndex = 3
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(500, 23)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(80, 12)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "計算対象ﾏｽﾀｰ"
        '
        'txtCALID
        '
        Me.txtCALID.Location = New System.Drawing.Point(585, 20)
        Me.txtCALID.Name = "txtCALID"
        Me.txtCALID.Size = New System.Drawing.Size(140, 19)
        Me.txtCALID.TabIndex = 5
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(10, 49)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(80, 12)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "登録名称"
        '
        'txtTNAME
        '
        Me.txtTNAME.Location = New System.Drawing.Point(95, 46)
        Me.txtTNAME.Name = "txtTNAME"
        Me.txtTNAME.Size = New System.Drawing.Size(150, 19)
        Me.txtTNAME.TabIndex = 7
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(260, 49)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(80, 12)
        Me.Label13.TabIndex = 8
        Me.Label13.Text = "表示名称"
        '
        'txtVIEWNAME
        '
        Me.txtVIEWNAME.Location = New System.Drawing.Point(345, 46)
        Me.txtVIEWNAME.Name = "txtVIEWNAME"
        Me.txtVIEWNAME.Size = New System.Drawing.Size(150, 19)
        Me.txtVIEWNAME.TabIndex = 9
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(500, 49)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(80, 12)
        Me.Label14.TabIndex = 10
        Me.Label14.Text = "単位"
        '
        'txtTANI
        '
        Me.txtTANI.Location = New System.Drawing.Point(585, 46)
        Me.txtTANI.Name = "txtTANI"
        Me.txtTANI.Size = New System.Drawing.Size(60, 19)
        Me.txtTANI.TabIndex = 11
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(10, 75)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(80, 12)
        Me.Label15.TabIndex = 12
        Me.Label15.Text = "数量(歩掛)"
        '
        'txtSURYO
        '
        Me.txtSURYO.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSURYO.Location = New System.Drawing.Point(95, 72)
        Me.txtSURYO.Name = "txtSURYO"
        Me.txtSURYO.Size = New System.Drawing.Size(100, 19)
        Me.txtSURYO.TabIndex = 13
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(260, 75)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(80, 12)
        Me.Label16.TabIndex = 14
        Me.Label16.Text = "単価"
        '
        'txtTANKA
        '
        Me.txtTANKA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTANKA.Location = New System.Drawing.Point(345, 72)
        Me.txtTANKA.Name = "txtTANKA"
        Me.txtTANKA.Size = New System.Drawing.Size(100, 19)
        Me.txtTANKA.TabIndex = 15
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(500, 75)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(80, 12)
        Me.Label17.TabIndex = 16
        Me.Label17.Text = "割増率"
        '
        'txtWARIMASI
        '
        Me.txtWARIMASI.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtWARIMASI.Location = New System.Drawing.Point(585, 72)
        Me.txtWARIMASI.Name = "txtWARIMASI"
        Me.txtWARIMASI.Size = New System.Drawing.Size(60, 19)
        Me.txtWARIMASI.TabIndex = 17
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(10, 101)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(80, 12)
        Me.Label18.TabIndex = 18
        Me.Label18.Text = "説明文１"
        '
        'txtSETU1
        '
        Me.txtSETU1.Location = New System.Drawing.Point(95, 98)
        Me.txtSETU1.Name = "txtSETU1"
        Me.txtSETU1.Size = New System.Drawing.Size(290, 19)
        Me.txtSETU1.TabIndex = 19
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(400, 101)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(80, 12)
        Me.Label19.TabIndex = 20
        Me.Label19.Text = "説明文２"
        '
        'txtSETU2
        '
        Me.txtSETU2.Location = New System.Drawing.Point(485, 98)
        Me.txtSETU2.Name = "txtSETU2"
        Me.txtSETU2.Size = New System.Drawing.Size(240, 19)
        Me.txtSETU2.TabIndex = 21
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.LightCyan
        Me.lblStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblStatus.Location = New System.Drawing.Point(12, 262)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(742, 23)
        Me.lblStatus.TabIndex = 3
        Me.lblStatus.Text = "補助項目を入力してください。"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Location = New System.Drawing.Point(12, 290)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(742, 170)
        Me.DataGridView1.TabIndex = 4
        '
        'btnADD
        '
        Me.btnADD.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnADD.Location = New System.Drawing.Point(514, 470)
        Me.btnADD.Name = "btnADD"
        Me.btnADD.Size = New System.Drawing.Size(113, 38)
        Me.btnADD.TabIndex = 5
        Me.btnADD.Text = "登録"
        Me.btnADD.UseVisualStyleBackColor = True
        '
        'btnCLOSE
        '
        Me.btnCLOSE.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCLOSE.Location = New System.Drawing.Point(642, 470)
        Me.btnCLOSE.Name = "btnCLOSE"
        Me.btnCLOSE.Size = New System.Drawing.Size(112, 38)
        Me.btnCLOSE.TabIndex = 6
        Me.btnCLOSE.Text = "閉じる"
        Me.btnCLOSE.UseVisualStyleBackColor = True
        '
        'frmHOJOGenkaAdd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(767, 516)
        Me.Controls.Add(Me.btnCLOSE)
        Me.Controls.Add(Me.btnADD)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.MinimizeBox = False
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmHOJOGenkaAdd"
        Me.Text = "補助項目追加"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtIID As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNAME As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtKIKAKU As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtZTANKA As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtZTANI As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtZROOT As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtBUNRUI As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbHANI As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbMODES As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtCALID As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtTNAME As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtVIEWNAME As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtTANI As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtSURYO As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtTANKA As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtWARIMASI As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtSETU1 As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtSETU2 As System.Windows.Forms.TextBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents btnADD As System.Windows.Forms.Button
    Friend WithEvents btnCLOSE As System.Windows.Forms.Button
End Class
