<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHyoushi2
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
        Me.txtID = New System.Windows.Forms.TextBox
        Me.txtNAME = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtHNO = New System.Windows.Forms.TextBox
        Me.btnSEL = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.dtpMDATE = New System.Windows.Forms.DateTimePicker
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmbTSAKI = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtAITETANTO = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmbTANTO = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtKJUSHO = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtKBIKOU1 = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtKBIKOU2 = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtKOUKIS = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtKOUKIE = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtYUKOKGN = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtKINGAKU = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtNEBIKI = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtKOUMOKU = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.cmbTANKAKETA = New System.Windows.Forms.ComboBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.cmbSURYOKETA = New System.Windows.Forms.ComboBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtSHAMEI = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtDAIHYO = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtYUBIN = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtJUSHO = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtTEL = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.txtFAX = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtMAIL = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.txtHP = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.txtIMG1 = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.txtIMG2 = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.txtBIKOU1 = New System.Windows.Forms.TextBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.txtBIKOU2 = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.btnADD = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnPRT = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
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
        Me.Label1.Size = New System.Drawing.Size(60, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "件名"
        '
        'txtID
        '
        Me.txtID.ReadOnly = True
        Me.txtID.TabStop = False
        Me.txtID.Location = New System.Drawing.Point(78, 12)
        Me.txtID.Name = "txtID"
        Me.txtID.Size = New System.Drawing.Size(90, 19)
        Me.txtID.TabIndex = 1
        '
        'txtNAME
        '
        Me.txtNAME.Location = New System.Drawing.Point(174, 12)
        Me.txtNAME.Name = "txtNAME"
        Me.txtNAME.Size = New System.Drawing.Size(420, 19)
        Me.txtNAME.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 12)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "表紙No"
        '
        'txtHNO
        '
        Me.txtHNO.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtHNO.Location = New System.Drawing.Point(78, 40)
        Me.txtHNO.Name = "txtHNO"
        Me.txtHNO.Size = New System.Drawing.Size(60, 19)
        Me.txtHNO.TabIndex = 4
        '
        'btnSEL
        '
        Me.btnSEL.Location = New System.Drawing.Point(144, 38)
        Me.btnSEL.Name = "btnSEL"
        Me.btnSEL.Size = New System.Drawing.Size(75, 23)
        Me.btnSEL.TabIndex = 5
        Me.btnSEL.Text = "読込"
        Me.btnSEL.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(230, 43)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(700, 12)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "表紙No を入力して「読込」、または一覧の「選択」で表紙を修正します。新しい表紙は「クリア」で次の番号になります。"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.dtpMDATE)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.cmbTSAKI)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtAITETANTO)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.cmbTANTO)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtKJUSHO)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtKBIKOU1)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtKBIKOU2)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.txtKOUKIS)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtKOUKIE)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.txtYUKOKGN)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.txtKINGAKU)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.txtNEBIKI)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.txtKOUMOKU)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.cmbTANKAKETA)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.cmbSURYOKETA)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 70)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(465, 420)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.Text = "表紙内容"
        Me.GroupBox1.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 27)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 12)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "見積り日"
        '
        'dtpMDATE
        '
        Me.dtpMDATE.Location = New System.Drawing.Point(105, 24)
        Me.dtpMDATE.Name = "dtpMDATE"
        Me.dtpMDATE.Size = New System.Drawing.Size(140, 20)
        Me.dtpMDATE.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 53)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 12)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "提出先"
        '
        'cmbTSAKI
        '
        Me.cmbTSAKI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTSAKI.Location = New System.Drawing.Point(105, 50)
        Me.cmbTSAKI.Name = "cmbTSAKI"
        Me.cmbTSAKI.Size = New System.Drawing.Size(300, 20)
        Me.cmbTSAKI.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 79)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(90, 12)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "相手担当者"
        '
        'txtAITETANTO
        '
        Me.txtAITETANTO.Location = New System.Drawing.Point(105, 76)
        Me.txtAITETANTO.Name = "txtAITETANTO"
        Me.txtAITETANTO.Size = New System.Drawing.Size(300, 19)
        Me.txtAITETANTO.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 105)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(90, 12)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "見積担当者"
        '
        'cmbTANTO
        '
        Me.cmbTANTO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTANTO.Location = New System.Drawing.Point(105, 102)
        Me.cmbTANTO.Name = "cmbTANTO"
        Me.cmbTANTO.Size = New System.Drawing.Size(300, 20)
        Me.cmbTANTO.TabIndex = 7
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 131)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(90, 12)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "件名住所"
        '
        'txtKJUSHO
        '
        Me.txtKJUSHO.Location = New System.Drawing.Point(105, 128)
        Me.txtKJUSHO.Name = "txtKJUSHO"
        Me.txtKJUSHO.Size = New System.Drawing.Size(340, 19)
        Me.txtKJUSHO.TabIndex = 9
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 157)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(90, 12)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "件名備考１"
        '
        'txtKBIKOU1
        '
        Me.txtKBIKOU1.Location = New System.Drawing.Point(105, 154)
        Me.txtKBIKOU1.Name = "txtKBIKOU1"
        Me.txtKBIKOU1.Size = New System.Drawing.Size(340, 19)
        Me.txtKBIKOU1.TabIndex = 11
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(10, 183)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(90, 12)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "件名備考２"
        '
        'txtKBIKOU2
        '
        Me.txtKBIKOU2.Location = New System.Drawing.Point(105, 180)
        Me.txtKBIKOU2.Name = "txtKBIKOU2"
        Me.txtKBIKOU2.Size = New System.Drawing.Size(340, 19)
        Me.txtKBIKOU2.TabIndex = 13
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(10, 209)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(90, 12)
        Me.Label11.TabIndex = 14
        Me.Label11.Text = "工期（自）"
        '
        'txtKOUKIS
        '
        Me.txtKOUKIS.Location = New System.Drawing.Point(105, 206)
        Me.txtKOUKIS.Name = "txtKOUKIS"
        Me.txtKOUKIS.Size = New System.Drawing.Size(200, 19)
        Me.txtKOUKIS.TabIndex = 15
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(10, 235)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(90, 12)
        Me.Label12.TabIndex = 16
        Me.Label12.Text = "工期（至）"
        '
        'txtKOUKIE
        '
        Me.txtKOUKIE.Location = New System.Drawing.Point(105, 232)
        Me.txtKOUKIE.Name = "txtKOUKIE"
        Me.txtKOUKIE.Size = New System.Drawing.Size(200, 19)
        Me.txtKOUKIE.TabIndex = 17
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(10, 261)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(90, 12)
        Me.Label13.TabIndex = 18
        Me.Label13.Text = "有効期限"
        '
        'txtYUKOKGN
        '
        Me.txtYUKOKGN.Location = New System.Drawing.Point(105, 258)
        Me.txtYUKOKGN.Name = "txtYUKOKGN"
        Me.txtYUKOKGN.Size = New System.Drawing.Size(200, 19)
        Me.txtYUKOKGN.TabIndex = 19
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(10, 287)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(90, 12)
        Me.Label14.TabIndex = 20
        Me.Label14.Text = "金額"
        '
        'txtKINGAKU
        '
        Me.txtKINGAKU.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtKINGAKU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtKINGAKU.Location = New System.Drawing.Point(105, 284)
        Me.txtKINGAKU.Name = "txtKINGAKU"
        Me.txtKINGAKU.Size = New System.Drawing.Size(140, 19)
        Me.txtKINGAKU.TabIndex = 21
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(10, 313)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(90, 12)
        Me.Label15.TabIndex = 22
        Me.Label15.Text = "値引き"
        '
        'txtNEBIKI
        '
        Me.txtNEBIKI.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtNEBIKI.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNEBIKI.Location = New System.Drawing.Point(105, 310)
        Me.txtNEBIKI.Name = "txtNEBIKI"
        Me.txtNEBIKI.Size = New System.Drawing.Size(140, 19)
        Me.txtNEBIKI.TabIndex = 23
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(10, 339)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(90, 12)
        Me.Label16.TabIndex = 24
        Me.Label16.Text = "工事項目欄"
        '
        'txtKOUMOKU
        '
        Me.txtKOUMOKU.Location = New System.Drawing.Point(105, 336)
        Me.txtKOUMOKU.Name = "txtKOUMOKU"
        Me.txtKOUMOKU.Size = New System.Drawing.Size(340, 19)
        Me.txtKOUMOKU.TabIndex = 25
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(10, 365)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(90, 12)
        Me.Label17.TabIndex = 26
        Me.Label17.Text = "単価桁数"
        '
        'cmbTANKAKETA
        '
        Me.cmbTANKAKETA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTANKAKETA.Location = New System.Drawing.Point(105, 362)
        Me.cmbTANKAKETA.Name = "cmbTANKAKETA"
        Me.cmbTANKAKETA.Size = New System.Drawing.Size(140, 20)
        Me.cmbTANKAKETA.TabIndex = 27
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(10, 391)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(90, 12)
        Me.Label18.TabIndex = 28
        Me.Label18.Text = "数量桁数"
        '
        'cmbSURYOKETA
        '
        Me.cmbSURYOKETA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSURYOKETA.Location = New System.Drawing.Point(105, 388)
        Me.cmbSURYOKETA.Name = "cmbSURYOKETA"
        Me.cmbSURYOKETA.Size = New System.Drawing.Size(140, 20)
        Me.cmbSURYOKETA.TabIndex = 29
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(105, 417)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(360, 12)
        Me.Label19.TabIndex = 30
        Me.Label19.Text = "（工事項目欄が空なら工事項目の一覧を印刷します）"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.txtSHAMEI)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.txtDAIHYO)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.txtYUBIN)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Controls.Add(Me.txtJUSHO)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Controls.Add(Me.txtTEL)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.txtFAX)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Controls.Add(Me.txtMAIL)
        Me.GroupBox2.Controls.Add(Me.Label27)
        Me.GroupBox2.Controls.Add(Me.txtHP)
        Me.GroupBox2.Controls.Add(Me.Label28)
        Me.GroupBox2.Controls.Add(Me.txtIMG1)
        Me.GroupBox2.Controls.Add(Me.Label29)
        Me.GroupBox2.Controls.Add(Me.txtIMG2)
        Me.GroupBox2.Controls.Add(Me.Label30)
        Me.GroupBox2.Controls.Add(Me.txtBIKOU1)
        Me.GroupBox2.Controls.Add(Me.Label31)
        Me.GroupBox2.Controls.Add(Me.txtBIKOU2)
        Me.GroupBox2.Controls.Add(Me.Label32)
        Me.GroupBox2.Location = New System.Drawing.Point(485, 70)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(465, 420)
        Me.GroupBox2.TabIndex = 8
        Me.GroupBox2.Text = "自社情報（表紙に印刷）"
        Me.GroupBox2.TabStop = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(10, 27)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(90, 12)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "社名"
        '
        'txtSHAMEI
        '
        Me.txtSHAMEI.Location = New System.Drawing.Point(105, 24)
        Me.txtSHAMEI.Name = "txtSHAMEI"
        Me.txtSHAMEI.Size = New System.Drawing.Size(340, 19)
        Me.txtSHAMEI.TabIndex = 1
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(10, 53)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(90, 12)
        Me.Label21.TabIndex = 2
        Me.Label21.Text = "代表者"
        '
        'txtDAIHYO
        '
        Me.txtDAIHYO.Location = New System.Drawing.Point(105, 50)
        Me.txtDAIHYO.Name = "txtDAIHYO"
        Me.txtDAIHYO.Size = New System.Drawing.Size(200, 19)
        Me.txtDAIHYO.TabIndex = 3
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(10, 79)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(90, 12)
        Me.Label22.TabIndex = 4
        Me.Label22.Text = "郵便番号"
        '
        'txtYUBIN
        '
        Me.txtYUBIN.Location = New System.Drawing.Point(105, 76)
        Me.txtYUBIN.Name = "txtYUBIN"
        Me.txtYUBIN.Size = New System.Drawing.Size(100, 19)
        Me.txtYUBIN.TabIndex = 5
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(10, 105)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(90, 12)
        Me.Label23.TabIndex = 6
        Me.Label23.Text = "住所"
        '
        'txtJUSHO
        '
        Me.txtJUSHO.Location = New System.Drawing.Point(105, 102)
        Me.txtJUSHO.Name = "txtJUSHO"
        Me.txtJUSHO.Size = New System.Drawing.Size(340, 19)
        Me.txtJUSHO.TabIndex = 7
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(10, 131)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(90, 12)
        Me.Label24.TabIndex = 8
        Me.Label24.Text = "TEL"
        '
        'txtTEL
        '
        Me.txtTEL.Location = New System.Drawing.Point(105, 128)
        Me.txtTEL.Name = "txtTEL"
        Me.txtTEL.Size = New System.Drawing.Size(160, 19)
        Me.txtTEL.TabIndex = 9
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(10, 157)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(90, 12)
        Me.Label25.TabIndex = 10
        Me.Label25.Text = "FAX"
        '
        'txtFAX
        '
        Me.txtFAX.Location = New System.Drawing.Point(105, 154)
        Me.txtFAX.Name = "txtFAX"
        Me.txtFAX.Size = New System.Drawing.Size(160, 19)
        Me.txtFAX.TabIndex = 11
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(10, 183)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(90, 12)
        Me.Label26.TabIndex = 12
        Me.Label26.Text = "Mail"
        '
        'txtMAIL
        '
        Me.txtMAIL.Location = New System.Drawing.Point(105, 180)
        Me.txtMAIL.Name = "txtMAIL"
        Me.txtMAIL.Size = New System.Drawing.Size(260, 19)
        Me.txtMAIL.TabIndex = 13
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(10, 209)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(90, 12)
        Me.Label27.TabIndex = 14
        Me.Label27.Text = "HP"
        '
        'txtHP
        '
        Me.txtHP.Location = New System.Drawing.Point(105, 206)
        Me.txtHP.Name = "txtHP"
        Me.txtHP.Size = New System.Drawing.Size(260, 19)
        Me.txtHP.TabIndex = 15
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(10, 235)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(90, 12)
        Me.Label28.TabIndex = 16
        Me.Label28.Text = "画像１"
        '
        'txtIMG1
        '
        Me.txtIMG1.Location = New System.Drawing.Point(105, 232)
        Me.txtIMG1.Name = "txtIMG1"
        Me.txtIMG1.Size = New System.Drawing.Size(260, 19)
        Me.txtIMG1.TabIndex = 17
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(10, 261)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(90, 12)
        Me.Label29.TabIndex = 18
        Me.Label29.Text = "画像２"
        '
        'txtIMG2
        '
        Me.txtIMG2.Location = New System.Drawing.Point(105, 258)
        Me.txtIMG2.Name = "txtIMG2"
        Me.txtIMG2.Size = New System.Drawing.Size(260, 19)
        Me.txtIMG2.TabIndex = 19
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(10, 287)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(90, 12)
        Me.Label30.TabIndex = 20
        Me.Label30.Text = "備考１"
        '
        'txtBIKOU1
        '
        Me.txtBIKOU1.Location = New System.Drawing.Point(105, 284)
        Me.txtBIKOU1.Name = "txtBIKOU1"
        Me.txtBIKOU1.Size = New System.Drawing.Size(340, 19)
        Me.txtBIKOU1.TabIndex = 21
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(10, 313)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(90, 12)
        Me.Label31.TabIndex = 22
        Me.Label31.Text = "備考２"
        '
        'txtBIKOU2
        '
        Me.txtBIKOU2.Location = New System.Drawing.Point(105, 310)
        Me.txtBIKOU2.Name = "txtBIKOU2"
        Me.txtBIKOU2.Size = New System.Drawing.Size(340, 19)
        Me.txtBIKOU2.TabIndex = 23
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(105, 339)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(300, 12)
        Me.Label32.TabIndex = 24
        Me.Label32.Text = "（画像は IMG フォルダのファイル名）"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Location = New System.Drawing.Point(12, 498)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(938, 130)
        Me.DataGridView1.TabIndex = 9
        '
        'btnADD
        '
        Me.btnADD.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnADD.Location = New System.Drawing.Point(490, 636)
        Me.btnADD.Name = "btnADD"
        Me.btnADD.Size = New System.Drawing.Size(110, 35)
        Me.btnADD.TabIndex = 10
        Me.btnADD.Text = "登録"
        Me.btnADD.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClear.Location = New System.Drawing.Point(605, 636)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(110, 35)
        Me.btnClear.TabIndex = 11
        Me.btnClear.Text = "クリア"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnPRT
        '
        Me.btnPRT.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPRT.Location = New System.Drawing.Point(720, 636)
        Me.btnPRT.Name = "btnPRT"
        Me.btnPRT.Size = New System.Drawing.Size(110, 35)
        Me.btnPRT.TabIndex = 12
        Me.btnPRT.Text = "印刷"
        Me.btnPRT.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(840, 636)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(110, 35)
        Me.btnClose.TabIndex = 13
        Me.btnClose.Text = "閉じる"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmHyoushi2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(962, 680)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnPRT)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnADD)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnSEL)
        Me.Controls.Add(Me.txtHNO)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtNAME)
        Me.Controls.Add(Me.txtID)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmHyoushi2"
        Me.Text = "表紙データ＆印刷"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents txtNAME As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtHNO As System.Windows.Forms.TextBox
    Friend WithEvents btnSEL As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dtpMDATE As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbTSAKI As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtAITETANTO As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbTANTO As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtKJUSHO As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtKBIKOU1 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtKBIKOU2 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtKOUKIS As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtKOUKIE As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtYUKOKGN As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtKINGAKU As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtNEBIKI As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtKOUMOKU As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cmbTANKAKETA As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cmbSURYOKETA As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtSHAMEI As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtDAIHYO As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtYUBIN As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtJUSHO As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtTEL As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtFAX As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtMAIL As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtHP As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtIMG1 As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtIMG2 As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtBIKOU1 As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtBIKOU2 As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents btnADD As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnPRT As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
