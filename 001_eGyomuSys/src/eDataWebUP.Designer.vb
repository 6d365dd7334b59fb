<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class eDataWebUP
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
        Me.components = New System.ComponentModel.Container
        Me.Label1 = New System.Windows.Forms.Label
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.btnSearch = New System.Windows.Forms.Button
        Me.btnGet = New System.Windows.Forms.Button
        Me.btnCLOSE = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtZROOT = New System.Windows.Forms.TextBox
        Me.txtWORD = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtBUNRUI = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtIID = New System.Windows.Forms.TextBox
        Me.txtKIKAKU = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtNAME = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblStatus = New System.Windows.Forms.Label
        Me.lblCNT = New System.Windows.Forms.Label
        Me.btnCHEK = New System.Windows.Forms.Button
        Me.btnCLS = New System.Windows.Forms.Button
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(602, 30)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "指定条件で社内サーバーの補助項目（自社登録分）を検索します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "検索結果から、ｅデータサーバーに転送したいデータを選択して「転送」をクリックし" & _
            "てください。"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(12, 167)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(742, 272)
        Me.DataGridView1.TabIndex = 4
        '
        'btnSearch
        '
        Me.btnSearch.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSearch.Location = New System.Drawing.Point(643, 38)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(93, 43)
        Me.btnSearch.TabIndex = 6
        Me.btnSearch.Text = "検索"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'btnGet
        '
        Me.btnGet.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGet.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnGet.Location = New System.Drawing.Point(514, 472)
        Me.btnGet.Name = "btnGet"
        Me.btnGet.Size = New System.Drawing.Size(113, 38)
        Me.btnGet.TabIndex = 2
        Me.btnGet.Text = "転送"
        Me.btnGet.UseVisualStyleBackColor = True
        '
        'btnCLOSE
        '
        Me.btnCLOSE.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCLOSE.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCLOSE.ForeColor = System.Drawing.Color.SaddleBrown
        Me.btnCLOSE.Location = New System.Drawing.Point(643, 472)
        Me.btnCLOSE.Name = "btnCLOSE"
        Me.btnCLOSE.Size = New System.Drawing.Size(112, 38)
        Me.btnCLOSE.TabIndex = 3
        Me.btnCLOSE.Text = "閉じる"
        Me.btnCLOSE.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.PapayaWhip
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtZROOT)
        Me.GroupBox1.Controls.Add(Me.txtWORD)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtBUNRUI)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtIID)
        Me.GroupBox1.Controls.Add(Me.txtKIKAKU)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtNAME)
        Me.GroupBox1.Controls.Add(Me.btnSearch)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 49)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(742, 87)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(377, 66)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(112, 13)
        Me.Label7.TabIndex = 165
        Me.Label7.Text = "大分類コードで検索"
        '
        'txtZROOT
        '
        Me.txtZROOT.BackColor = System.Drawing.Color.MintCream
        Me.txtZROOT.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtZROOT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtZROOT.Location = New System.Drawing.Point(492, 64)
        Me.txtZROOT.MaxLength = 16
        Me.txtZROOT.Name = "txtZROOT"
        Me.txtZROOT.Size = New System.Drawing.Size(133, 19)
        Me.txtZROOT.TabIndex = 5
        '
        'txtWORD
        '
        Me.txtWORD.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtWORD.Location = New System.Drawing.Point(176, 62)
        Me.txtWORD.MaxLength = 50
        Me.txtWORD.Name = "txtWORD"
        Me.txtWORD.Size = New System.Drawing.Size(159, 19)
        Me.txtWORD.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(70, 65)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(102, 13)
        Me.Label6.TabIndex = 162
        Me.Label6.Text = "フリーワードで検索"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(377, 43)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(112, 13)
        Me.Label5.TabIndex = 161
        Me.Label5.Text = "小分類コードで検索"
        '
        'txtBUNRUI
        '
        Me.txtBUNRUI.BackColor = System.Drawing.Color.MintCream
        Me.txtBUNRUI.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBUNRUI.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtBUNRUI.Location = New System.Drawing.Point(492, 41)
        Me.txtBUNRUI.MaxLength = 16
        Me.txtBUNRUI.Name = "txtBUNRUI"
        Me.txtBUNRUI.Size = New System.Drawing.Size(133, 19)
        Me.txtBUNRUI.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(400, 19)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(89, 13)
        Me.Label4.TabIndex = 159
        Me.Label4.Text = "データＩＤで検索"
        '
        'txtIID
        '
        Me.txtIID.BackColor = System.Drawing.Color.MintCream
        Me.txtIID.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtIID.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtIID.Location = New System.Drawing.Point(492, 17)
        Me.txtIID.MaxLength = 16
        Me.txtIID.Name = "txtIID"
        Me.txtIID.Size = New System.Drawing.Size(133, 19)
        Me.txtIID.TabIndex = 3
        '
        'txtKIKAKU
        '
        Me.txtKIKAKU.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtKIKAKU.Location = New System.Drawing.Point(176, 41)
        Me.txtKIKAKU.MaxLength = 50
        Me.txtKIKAKU.Name = "txtKIKAKU"
        Me.txtKIKAKU.Size = New System.Drawing.Size(159, 19)
        Me.txtKIKAKU.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(42, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(130, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "規格を次の文字で検索"
        '
        'txtNAME
        '
        Me.txtNAME.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtNAME.Location = New System.Drawing.Point(176, 19)
        Me.txtNAME.MaxLength = 50
        Me.txtNAME.Name = "txtNAME"
        Me.txtNAME.Size = New System.Drawing.Size(159, 19)
        Me.txtNAME.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(42, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(130, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "名称を次の文字で検索"
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.LightCyan
        Me.lblStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStatus.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(13, 139)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(741, 23)
        Me.lblStatus.TabIndex = 10
        Me.lblStatus.Text = "検索条件を入力してください。（空欄なら全件）"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCNT
        '
        Me.lblCNT.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCNT.AutoSize = True
        Me.lblCNT.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCNT.Location = New System.Drawing.Point(576, 444)
        Me.lblCNT.Name = "lblCNT"
        Me.lblCNT.Size = New System.Drawing.Size(49, 13)
        Me.lblCNT.TabIndex = 13
        Me.lblCNT.Text = "(0/50)"
        '
        'btnCHEK
        '
        Me.btnCHEK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCHEK.Location = New System.Drawing.Point(15, 442)
        Me.btnCHEK.Name = "btnCHEK"
        Me.btnCHEK.Size = New System.Drawing.Size(75, 23)
        Me.btnCHEK.TabIndex = 14
        Me.btnCHEK.Text = "全チェック"
        Me.btnCHEK.UseVisualStyleBackColor = True
        '
        'btnCLS
        '
        Me.btnCLS.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCLS.Location = New System.Drawing.Point(109, 442)
        Me.btnCLS.Name = "btnCLS"
        Me.btnCLS.Size = New System.Drawing.Size(75, 23)
        Me.btnCLS.TabIndex = 15
        Me.btnCLS.Text = "全クリア"
        Me.btnCLS.UseVisualStyleBackColor = True
        '
        'eDataWeb
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FloralWhite
        Me.ClientSize = New System.Drawing.Size(767, 516)
        Me.Controls.Add(Me.btnCLS)
        Me.Controls.Add(Me.btnCHEK)
        Me.Controls.Add(Me.lblCNT)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnCLOSE)
        Me.Controls.Add(Me.btnGet)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.Label1)
        Me.MinimizeBox = False
        Me.Name = "eDataWebUP"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "eデータWebクライアント（データ転送）"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents btnGet As System.Windows.Forms.Button
    Friend WithEvents btnCLOSE As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtKIKAKU As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNAME As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtBUNRUI As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtIID As System.Windows.Forms.TextBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents txtWORD As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtZROOT As System.Windows.Forms.TextBox
    Friend WithEvents lblCNT As System.Windows.Forms.Label
    Friend WithEvents btnCHEK As System.Windows.Forms.Button
    Friend WithEvents btnCLS As System.Windows.Forms.Button
End Class
