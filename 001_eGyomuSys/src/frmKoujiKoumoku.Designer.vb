<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKoujiKoumoku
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtID = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtKENMEI = New System.Windows.Forms.TextBox
        Me.lblTITLE = New System.Windows.Forms.Label
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtKOUMOKU1 = New System.Windows.Forms.TextBox
        Me.txtKOUMOKU2 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnListAdd = New System.Windows.Forms.Button
        Me.btnBack = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtKINGAKU = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblHOJOKINGAKU = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.btnUP = New System.Windows.Forms.Button
        Me.btnDN = New System.Windows.Forms.Button
        Me.Label14 = New System.Windows.Forms.Label
        Me.lblID = New System.Windows.Forms.Label
        Me.chkBESSHI = New System.Windows.Forms.CheckBox
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.Button1 = New System.Windows.Forms.Button
        Me.rbNOT = New System.Windows.Forms.RadioButton
        Me.rbFUKUGO = New System.Windows.Forms.RadioButton
        Me.rbROUMU = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblAUTONO = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Bisque
        Me.GroupBox1.Controls.Add(Me.txtID)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtKENMEI)
        Me.GroupBox1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(15, 39)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(650, 94)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "件名情報"
        '
        'txtID
        '
        Me.txtID.BackColor = System.Drawing.SystemColors.Window
        Me.txtID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtID.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtID.Location = New System.Drawing.Point(92, 26)
        Me.txtID.MaxLength = 50
        Me.txtID.Name = "txtID"
        Me.txtID.ReadOnly = True
        Me.txtID.Size = New System.Drawing.Size(134, 23)
        Me.txtID.TabIndex = 118
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(33, 28)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(24, 16)
        Me.Label5.TabIndex = 117
        Me.Label5.Text = "ID"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(23, 58)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(42, 16)
        Me.Label6.TabIndex = 116
        Me.Label6.Text = "名称"
        '
        'txtKENMEI
        '
        Me.txtKENMEI.BackColor = System.Drawing.SystemColors.Window
        Me.txtKENMEI.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKENMEI.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtKENMEI.Location = New System.Drawing.Point(92, 56)
        Me.txtKENMEI.MaxLength = 50
        Me.txtKENMEI.Name = "txtKENMEI"
        Me.txtKENMEI.ReadOnly = True
        Me.txtKENMEI.Size = New System.Drawing.Size(535, 23)
        Me.txtKENMEI.TabIndex = 113
        '
        'lblTITLE
        '
        Me.lblTITLE.AutoSize = True
        Me.lblTITLE.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTITLE.Location = New System.Drawing.Point(8, 12)
        Me.lblTITLE.Name = "lblTITLE"
        Me.lblTITLE.Size = New System.Drawing.Size(216, 16)
        Me.lblTITLE.TabIndex = 90
        Me.lblTITLE.Text = "工事項目登録作業を行います"
        '
        'TreeView1
        '
        Me.TreeView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TreeView1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TreeView1.Location = New System.Drawing.Point(402, 190)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(432, 352)
        Me.TreeView1.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 186)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(173, 16)
        Me.Label1.TabIndex = 92
        Me.Label1.Text = "工事項目　大項目名称"
        '
        'txtKOUMOKU1
        '
        Me.txtKOUMOKU1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKOUMOKU1.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtKOUMOKU1.Location = New System.Drawing.Point(15, 205)
        Me.txtKOUMOKU1.Name = "txtKOUMOKU1"
        Me.txtKOUMOKU1.Size = New System.Drawing.Size(234, 22)
        Me.txtKOUMOKU1.TabIndex = 0
        '
        'txtKOUMOKU2
        '
        Me.txtKOUMOKU2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKOUMOKU2.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtKOUMOKU2.Location = New System.Drawing.Point(29, 255)
        Me.txtKOUMOKU2.Name = "txtKOUMOKU2"
        Me.txtKOUMOKU2.Size = New System.Drawing.Size(241, 22)
        Me.txtKOUMOKU2.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(31, 236)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(93, 16)
        Me.Label2.TabIndex = 94
        Me.Label2.Text = "中項目名称"
        '
        'btnListAdd
        '
        Me.btnListAdd.BackColor = System.Drawing.SystemColors.Control
        Me.btnListAdd.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnListAdd.Location = New System.Drawing.Point(293, 190)
        Me.btnListAdd.Name = "btnListAdd"
        Me.btnListAdd.Size = New System.Drawing.Size(98, 42)
        Me.btnListAdd.TabIndex = 3
        Me.btnListAdd.Text = "追加"
        Me.btnListAdd.UseVisualStyleBackColor = True
        '
        'btnBack
        '
        Me.btnBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnBack.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnBack.ForeColor = System.Drawing.Color.SaddleBrown
        Me.btnBack.Location = New System.Drawing.Point(735, 548)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(99, 41)
        Me.btnBack.TabIndex = 7
        Me.btnBack.Text = "キャンセル"
        Me.btnBack.UseVisualStyleBackColor = True
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNext.BackColor = System.Drawing.SystemColors.Control
        Me.btnNext.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnNext.ForeColor = System.Drawing.Color.DarkGreen
        Me.btnNext.Location = New System.Drawing.Point(619, 548)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(99, 41)
        Me.btnNext.TabIndex = 6
        Me.btnNext.Text = "次へ"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(408, 148)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(111, 16)
        Me.Label4.TabIndex = 101
        Me.Label4.Text = "工事項目リスト"
        '
        'txtKINGAKU
        '
        Me.txtKINGAKU.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKINGAKU.Location = New System.Drawing.Point(30, 520)
        Me.txtKINGAKU.Name = "txtKINGAKU"
        Me.txtKINGAKU.Size = New System.Drawing.Size(154, 22)
        Me.txtKINGAKU.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(27, 501)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(161, 16)
        Me.Label7.TabIndex = 103
        Me.Label7.Text = "工事項目金額入力用"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Firebrick
        Me.Label8.Location = New System.Drawing.Point(30, 545)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(199, 12)
        Me.Label8.TabIndex = 105
        Me.Label8.Text = "（明細が0円の場合に表示する金額です）"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(227, 500)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(110, 16)
        Me.Label9.TabIndex = 106
        Me.Label9.Text = "自動追加金額"
        '
        'lblHOJOKINGAKU
        '
        Me.lblHOJOKINGAKU.AutoSize = True
        Me.lblHOJOKINGAKU.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHOJOKINGAKU.Location = New System.Drawing.Point(321, 521)
        Me.lblHOJOKINGAKU.Name = "lblHOJOKINGAKU"
        Me.lblHOJOKINGAKU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHOJOKINGAKU.Size = New System.Drawing.Size(16, 16)
        Me.lblHOJOKINGAKU.TabIndex = 107
        Me.lblHOJOKINGAKU.Text = "0"
        Me.lblHOJOKINGAKU.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.SeaGreen
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label11.Location = New System.Drawing.Point(559, 19)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(131, 15)
        Me.Label11.TabIndex = 109
        Me.Label11.Text = "緑色（見積り金額）"
        Me.Label11.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.SeaGreen
        Me.Label12.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.Location = New System.Drawing.Point(697, 19)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(153, 15)
        Me.Label12.TabIndex = 110
        Me.Label12.Text = "青色（実行予算金額）"
        Me.Label12.Visible = False
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(840, 364)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(41, 36)
        Me.Label13.TabIndex = 154
        Me.Label13.Text = "表示順" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "変更"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnUP
        '
        Me.btnUP.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUP.BackColor = System.Drawing.SystemColors.Control
        Me.btnUP.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnUP.Location = New System.Drawing.Point(846, 318)
        Me.btnUP.Name = "btnUP"
        Me.btnUP.Size = New System.Drawing.Size(28, 23)
        Me.btnUP.TabIndex = 152
        Me.btnUP.Text = "↑"
        Me.btnUP.UseVisualStyleBackColor = True
        '
        'btnDN
        '
        Me.btnDN.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDN.BackColor = System.Drawing.SystemColors.Control
        Me.btnDN.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnDN.Location = New System.Drawing.Point(846, 419)
        Me.btnDN.Name = "btnDN"
        Me.btnDN.Size = New System.Drawing.Size(28, 23)
        Me.btnDN.TabIndex = 153
        Me.btnDN.Text = "↓"
        Me.btnDN.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.Location = New System.Drawing.Point(12, 153)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(101, 16)
        Me.Label14.TabIndex = 155
        Me.Label14.Text = "工事項目ID："
        '
        'lblID
        '
        Me.lblID.AutoSize = True
        Me.lblID.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblID.Location = New System.Drawing.Point(110, 154)
        Me.lblID.Name = "lblID"
        Me.lblID.Size = New System.Drawing.Size(35, 16)
        Me.lblID.TabIndex = 156
        Me.lblID.Text = "---"
        '
        'chkBESSHI
        '
        Me.chkBESSHI.AutoSize = True
        Me.chkBESSHI.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkBESSHI.Location = New System.Drawing.Point(15, 331)
        Me.chkBESSHI.Name = "chkBESSHI"
        Me.chkBESSHI.Size = New System.Drawing.Size(112, 17)
        Me.chkBESSHI.TabIndex = 157
        Me.chkBESSHI.Text = "別紙として登録"
        Me.chkBESSHI.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(402, 167)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(432, 375)
        Me.DataGridView1.TabIndex = 159
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1.Location = New System.Drawing.Point(293, 282)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(98, 42)
        Me.Button1.TabIndex = 160
        Me.Button1.Text = "選択行を" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "上書き"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'rbNOT
        '
        Me.rbNOT.AutoSize = True
        Me.rbNOT.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbNOT.Location = New System.Drawing.Point(17, 62)
        Me.rbNOT.Name = "rbNOT"
        Me.rbNOT.Size = New System.Drawing.Size(164, 16)
        Me.rbNOT.TabIndex = 293
        Me.rbNOT.Text = "未使用（登録内容のみ表示）"
        Me.rbNOT.UseVisualStyleBackColor = True
        '
        'rbFUKUGO
        '
        Me.rbFUKUGO.AutoSize = True
        Me.rbFUKUGO.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbFUKUGO.Location = New System.Drawing.Point(17, 24)
        Me.rbFUKUGO.Name = "rbFUKUGO"
        Me.rbFUKUGO.Size = New System.Drawing.Size(99, 16)
        Me.rbFUKUGO.TabIndex = 291
        Me.rbFUKUGO.Text = "複合単価モード"
        Me.rbFUKUGO.UseVisualStyleBackColor = True
        '
        'rbROUMU
        '
        Me.rbROUMU.AutoSize = True
        Me.rbROUMU.Checked = True
        Me.rbROUMU.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbROUMU.Location = New System.Drawing.Point(17, 43)
        Me.rbROUMU.Name = "rbROUMU"
        Me.rbROUMU.Size = New System.Drawing.Size(153, 16)
        Me.rbROUMU.TabIndex = 292
        Me.rbROUMU.TabStop = True
        Me.rbROUMU.Text = "労務費・付属品追加モード"
        Me.rbROUMU.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.PeachPuff
        Me.GroupBox2.Controls.Add(Me.rbNOT)
        Me.GroupBox2.Controls.Add(Me.rbROUMU)
        Me.GroupBox2.Controls.Add(Me.rbFUKUGO)
        Me.GroupBox2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(15, 389)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(234, 91)
        Me.GroupBox2.TabIndex = 294
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "見積り集計モード"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Firebrick
        Me.Label3.Location = New System.Drawing.Point(34, 348)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(258, 24)
        Me.Label3.TabIndex = 295
        Me.Label3.Text = "工事項目明細には印刷されません。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "見積り明細登録時に別紙として選択可能になります。"
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox1.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.TextBox1.Location = New System.Drawing.Point(29, 300)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(241, 22)
        Me.TextBox1.TabIndex = 296
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(31, 284)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(35, 13)
        Me.Label10.TabIndex = 297
        Me.Label10.Text = "備考"
        '
        'lblAUTONO
        '
        Me.lblAUTONO.BackColor = System.Drawing.Color.SandyBrown
        Me.lblAUTONO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAUTONO.Location = New System.Drawing.Point(185, 157)
        Me.lblAUTONO.Name = "lblAUTONO"
        Me.lblAUTONO.Size = New System.Drawing.Size(61, 13)
        Me.lblAUTONO.TabIndex = 298
        Me.lblAUTONO.Visible = False
        '
        'frmKoujiKoumoku
        '
        Me.AcceptButton = Me.btnNext
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PapayaWhip
        Me.CancelButton = Me.btnBack
        Me.ClientSize = New System.Drawing.Size(885, 594)
        Me.Controls.Add(Me.lblAUTONO)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.chkBESSHI)
        Me.Controls.Add(Me.lblID)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.btnDN)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.lblHOJOKINGAKU)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtKINGAKU)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnListAdd)
        Me.Controls.Add(Me.txtKOUMOKU2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtKOUMOKU1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.lblTITLE)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmKoujiKoumoku"
        Me.Text = "工事項目を作成してください。"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtKENMEI As System.Windows.Forms.TextBox
    Friend WithEvents lblTITLE As System.Windows.Forms.Label
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtKOUMOKU1 As System.Windows.Forms.TextBox
    Friend WithEvents txtKOUMOKU2 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnListAdd As System.Windows.Forms.Button
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtKINGAKU As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblHOJOKINGAKU As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btnUP As System.Windows.Forms.Button
    Friend WithEvents btnDN As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblID As System.Windows.Forms.Label
    Friend WithEvents chkBESSHI As System.Windows.Forms.CheckBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents rbNOT As System.Windows.Forms.RadioButton
    Friend WithEvents rbFUKUGO As System.Windows.Forms.RadioButton
    Friend WithEvents rbROUMU As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblAUTONO As System.Windows.Forms.Label
End Class
