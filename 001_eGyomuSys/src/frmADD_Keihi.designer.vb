<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmADD_Keihi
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
        Me.chk9000 = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.num9030 = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.num9020 = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.num9010 = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.num9000 = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chk9030 = New System.Windows.Forms.CheckBox()
        Me.chk9020 = New System.Windows.Forms.CheckBox()
        Me.chk9010 = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.num9930 = New System.Windows.Forms.NumericUpDown()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.num9920 = New System.Windows.Forms.NumericUpDown()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.num9910 = New System.Windows.Forms.NumericUpDown()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.num9900 = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.chk9930 = New System.Windows.Forms.CheckBox()
        Me.chk9920 = New System.Windows.Forms.CheckBox()
        Me.chk9910 = New System.Windows.Forms.CheckBox()
        Me.chk9900 = New System.Windows.Forms.CheckBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnADD = New System.Windows.Forms.Button()
        Me.btnKYOTU = New System.Windows.Forms.Button()
        Me.txtKOUJIHI = New System.Windows.Forms.TextBox()
        Me.numKOKI = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        CType(Me.num9030, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num9020, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num9010, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num9000, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.num9930, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num9920, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num9910, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num9900, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numKOKI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'chk9000
        '
        Me.chk9000.AutoSize = True
        Me.chk9000.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk9000.Location = New System.Drawing.Point(22, 33)
        Me.chk9000.Name = "chk9000"
        Me.chk9000.Size = New System.Drawing.Size(209, 19)
        Me.chk9000.TabIndex = 0
        Me.chk9000.Text = "消耗品雑材料(分類No.9000)"
        Me.chk9000.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Moccasin
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.num9030)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.num9020)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.num9010)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.num9000)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.chk9030)
        Me.GroupBox1.Controls.Add(Me.chk9020)
        Me.GroupBox1.Controls.Add(Me.chk9010)
        Me.GroupBox1.Controls.Add(Me.chk9000)
        Me.GroupBox1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 11)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(673, 206)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "工事項目ごとに追加する分類（直接工事費）"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(585, 163)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(74, 15)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "％　で追加"
        '
        'num9030
        '
        Me.num9030.DecimalPlaces = 2
        Me.num9030.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.num9030.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.num9030.Location = New System.Drawing.Point(486, 160)
        Me.num9030.Name = "num9030"
        Me.num9030.Size = New System.Drawing.Size(93, 22)
        Me.num9030.TabIndex = 14
        Me.num9030.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.num9030.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(272, 163)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(203, 15)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "工事項目単位の見積り合計　×"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(585, 120)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(74, 15)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "％　で追加"
        '
        'num9020
        '
        Me.num9020.DecimalPlaces = 2
        Me.num9020.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.num9020.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.num9020.Location = New System.Drawing.Point(486, 117)
        Me.num9020.Name = "num9020"
        Me.num9020.Size = New System.Drawing.Size(93, 22)
        Me.num9020.TabIndex = 11
        Me.num9020.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.num9020.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(272, 120)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(203, 15)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "工事項目単位の見積り合計　×"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(585, 78)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(74, 15)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "％　で追加"
        '
        'num9010
        '
        Me.num9010.DecimalPlaces = 2
        Me.num9010.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.num9010.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.num9010.Location = New System.Drawing.Point(486, 75)
        Me.num9010.Name = "num9010"
        Me.num9010.Size = New System.Drawing.Size(93, 22)
        Me.num9010.TabIndex = 8
        Me.num9010.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.num9010.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(272, 78)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(203, 15)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "工事項目単位の見積り合計　×"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(585, 33)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 15)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "％　で追加"
        '
        'num9000
        '
        Me.num9000.DecimalPlaces = 2
        Me.num9000.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.num9000.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.num9000.Location = New System.Drawing.Point(486, 30)
        Me.num9000.Name = "num9000"
        Me.num9000.Size = New System.Drawing.Size(93, 22)
        Me.num9000.TabIndex = 5
        Me.num9000.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.num9000.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(272, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(203, 15)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "工事項目単位の見積り合計　×"
        '
        'chk9030
        '
        Me.chk9030.AutoSize = True
        Me.chk9030.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk9030.Location = New System.Drawing.Point(22, 162)
        Me.chk9030.Name = "chk9030"
        Me.chk9030.Size = New System.Drawing.Size(194, 19)
        Me.chk9030.TabIndex = 3
        Me.chk9030.Text = "一般管理費(分類No.9030)"
        Me.chk9030.UseVisualStyleBackColor = True
        '
        'chk9020
        '
        Me.chk9020.AutoSize = True
        Me.chk9020.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk9020.Location = New System.Drawing.Point(22, 119)
        Me.chk9020.Name = "chk9020"
        Me.chk9020.Size = New System.Drawing.Size(179, 19)
        Me.chk9020.TabIndex = 2
        Me.chk9020.Text = "現場雑費(分類No.9020)"
        Me.chk9020.UseVisualStyleBackColor = True
        '
        'chk9010
        '
        Me.chk9010.AutoSize = True
        Me.chk9010.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk9010.Location = New System.Drawing.Point(22, 76)
        Me.chk9010.Name = "chk9010"
        Me.chk9010.Size = New System.Drawing.Size(194, 19)
        Me.chk9010.TabIndex = 1
        Me.chk9010.Text = "交通運搬費(分類No.9010)"
        Me.chk9010.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Wheat
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.num9930)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.num9920)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.num9910)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.num9900)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.chk9930)
        Me.GroupBox2.Controls.Add(Me.chk9920)
        Me.GroupBox2.Controls.Add(Me.chk9910)
        Me.GroupBox2.Controls.Add(Me.chk9900)
        Me.GroupBox2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 224)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(860, 206)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "工事項目として追加する項目（共通費）"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.Location = New System.Drawing.Point(769, 162)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(74, 15)
        Me.Label16.TabIndex = 18
        Me.Label16.Text = "％　で追加"
        '
        'num9930
        '
        Me.num9930.DecimalPlaces = 2
        Me.num9930.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.num9930.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.num9930.Location = New System.Drawing.Point(670, 159)
        Me.num9930.Name = "num9930"
        Me.num9930.Size = New System.Drawing.Size(93, 22)
        Me.num9930.TabIndex = 17
        Me.num9930.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.num9930.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.Location = New System.Drawing.Point(242, 164)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(426, 15)
        Me.Label17.TabIndex = 16
        Me.Label17.Text = "（全ての見積り合計＋共通仮設費＋現場管理費＋一般管理費）　×"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.Location = New System.Drawing.Point(683, 119)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(74, 15)
        Me.Label14.TabIndex = 15
        Me.Label14.Text = "％　で追加"
        '
        'num9920
        '
        Me.num9920.DecimalPlaces = 2
        Me.num9920.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.num9920.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.num9920.Location = New System.Drawing.Point(584, 116)
        Me.num9920.Name = "num9920"
        Me.num9920.Size = New System.Drawing.Size(93, 22)
        Me.num9920.TabIndex = 14
        Me.num9920.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.num9920.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.Location = New System.Drawing.Point(242, 121)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(336, 15)
        Me.Label15.TabIndex = 13
        Me.Label15.Text = "（全ての見積り合計＋共通仮設費＋現場管理費）　×"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.Location = New System.Drawing.Point(599, 78)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(74, 15)
        Me.Label12.TabIndex = 12
        Me.Label12.Text = "％　で追加"
        '
        'num9910
        '
        Me.num9910.DecimalPlaces = 2
        Me.num9910.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.num9910.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.num9910.Location = New System.Drawing.Point(500, 75)
        Me.num9910.Name = "num9910"
        Me.num9910.Size = New System.Drawing.Size(93, 22)
        Me.num9910.TabIndex = 11
        Me.num9910.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.num9910.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.Location = New System.Drawing.Point(242, 78)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(246, 15)
        Me.Label13.TabIndex = 10
        Me.Label13.Text = "（全ての見積り合計＋共通仮設費）　×"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(491, 34)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(74, 15)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "％　で追加"
        '
        'num9900
        '
        Me.num9900.DecimalPlaces = 2
        Me.num9900.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.num9900.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.num9900.Location = New System.Drawing.Point(392, 31)
        Me.num9900.Name = "num9900"
        Me.num9900.Size = New System.Drawing.Size(93, 22)
        Me.num9900.TabIndex = 8
        Me.num9900.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.num9900.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(249, 35)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(140, 15)
        Me.Label11.TabIndex = 7
        Me.Label11.Text = "全ての見積り合計　×"
        '
        'chk9930
        '
        Me.chk9930.AutoSize = True
        Me.chk9930.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk9930.Location = New System.Drawing.Point(22, 162)
        Me.chk9930.Name = "chk9930"
        Me.chk9930.Size = New System.Drawing.Size(164, 19)
        Me.chk9930.TabIndex = 3
        Me.chk9930.Text = "諸経費(分類No.9930)"
        Me.chk9930.UseVisualStyleBackColor = True
        '
        'chk9920
        '
        Me.chk9920.AutoSize = True
        Me.chk9920.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk9920.Location = New System.Drawing.Point(22, 119)
        Me.chk9920.Name = "chk9920"
        Me.chk9920.Size = New System.Drawing.Size(194, 19)
        Me.chk9920.TabIndex = 2
        Me.chk9920.Text = "一般管理費(分類No.9920)"
        Me.chk9920.UseVisualStyleBackColor = True
        '
        'chk9910
        '
        Me.chk9910.AutoSize = True
        Me.chk9910.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk9910.Location = New System.Drawing.Point(22, 76)
        Me.chk9910.Name = "chk9910"
        Me.chk9910.Size = New System.Drawing.Size(194, 19)
        Me.chk9910.TabIndex = 1
        Me.chk9910.Text = "現場管理費(分類No.9910)"
        Me.chk9910.UseVisualStyleBackColor = True
        '
        'chk9900
        '
        Me.chk9900.AutoSize = True
        Me.chk9900.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk9900.Location = New System.Drawing.Point(22, 33)
        Me.chk9900.Name = "chk9900"
        Me.chk9900.Size = New System.Drawing.Size(194, 19)
        Me.chk9900.TabIndex = 0
        Me.chk9900.Text = "共通仮設費(分類No.9900)"
        Me.chk9900.UseVisualStyleBackColor = True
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
        Me.btnClose.Location = New System.Drawing.Point(775, 466)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(97, 49)
        Me.btnClose.TabIndex = 4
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
        Me.btnADD.Location = New System.Drawing.Point(647, 466)
        Me.btnADD.Name = "btnADD"
        Me.btnADD.Size = New System.Drawing.Size(97, 49)
        Me.btnADD.TabIndex = 3
        Me.btnADD.Text = "登録する(&A)"
        Me.btnADD.UseVisualStyleBackColor = True
        '
        'btnKYOTU
        '
        Me.btnKYOTU.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnKYOTU.Location = New System.Drawing.Point(393, 22)
        Me.btnKYOTU.Name = "btnKYOTU"
        Me.btnKYOTU.Size = New System.Drawing.Size(96, 49)
        Me.btnKYOTU.TabIndex = 2
        Me.btnKYOTU.Text = "共通費算出"
        Me.btnKYOTU.UseVisualStyleBackColor = True
        '
        'txtKOUJIHI
        '
        Me.txtKOUJIHI.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKOUJIHI.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtKOUJIHI.Location = New System.Drawing.Point(22, 42)
        Me.txtKOUJIHI.Name = "txtKOUJIHI"
        Me.txtKOUJIHI.Size = New System.Drawing.Size(164, 22)
        Me.txtKOUJIHI.TabIndex = 0
        Me.txtKOUJIHI.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'numKOKI
        '
        Me.numKOKI.DecimalPlaces = 1
        Me.numKOKI.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.numKOKI.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.numKOKI.Location = New System.Drawing.Point(246, 41)
        Me.numKOKI.Maximum = New Decimal(New Integer() {120, 0, 0, 0})
        Me.numKOKI.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.numKOKI.Name = "numKOKI"
        Me.numKOKI.Size = New System.Drawing.Size(68, 22)
        Me.numKOKI.TabIndex = 1
        Me.numKOKI.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numKOKI.Value = New Decimal(New Integer() {20, 0, 0, 65536})
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.PaleGreen
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.numKOKI)
        Me.GroupBox3.Controls.Add(Me.btnKYOTU)
        Me.GroupBox3.Controls.Add(Me.txtKOUJIHI)
        Me.GroupBox3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(12, 442)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(529, 88)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "国土交通省指定率計算式から取得"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(248, 25)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(62, 12)
        Me.Label18.TabIndex = 23
        Me.Label18.Text = "工期(ヵ月)"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(22, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 12)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "直接工事費"
        '
        'frmADD_Keihi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PapayaWhip
        Me.ClientSize = New System.Drawing.Size(886, 540)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnADD)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmADD_Keihi"
        Me.ShowIcon = False
        Me.Text = "追加データ設定フォーム"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.num9030, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num9020, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num9010, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num9000, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.num9930, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num9920, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num9910, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num9900, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numKOKI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chk9000 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chk9030 As System.Windows.Forms.CheckBox
    Friend WithEvents chk9020 As System.Windows.Forms.CheckBox
    Friend WithEvents chk9010 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chk9930 As System.Windows.Forms.CheckBox
    Friend WithEvents chk9920 As System.Windows.Forms.CheckBox
    Friend WithEvents chk9910 As System.Windows.Forms.CheckBox
    Friend WithEvents chk9900 As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents num9030 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents num9020 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents num9010 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents num9000 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents num9930 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents num9920 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents num9910 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents num9900 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnADD As System.Windows.Forms.Button
    Friend WithEvents btnKYOTU As System.Windows.Forms.Button
    Friend WithEvents txtKOUJIHI As System.Windows.Forms.TextBox
    Friend WithEvents numKOKI As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
