<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTanka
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
        Me.txtTanka = New System.Windows.Forms.TextBox()
        Me.txtSETUMEI = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnADD = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNAMAE = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtKIKAKU = New System.Windows.Forms.TextBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.btnListAdd = New System.Windows.Forms.Button()
        Me.lblZID = New System.Windows.Forms.Label()
        Me.lblAUTONO = New System.Windows.Forms.Label()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtTanka
        '
        Me.txtTanka.BackColor = System.Drawing.Color.FloralWhite
        Me.txtTanka.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTanka.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTanka.Location = New System.Drawing.Point(442, 61)
        Me.txtTanka.MaxLength = 15
        Me.txtTanka.Name = "txtTanka"
        Me.txtTanka.Size = New System.Drawing.Size(75, 19)
        Me.txtTanka.TabIndex = 187
        Me.txtTanka.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSETUMEI
        '
        Me.txtSETUMEI.BackColor = System.Drawing.Color.FloralWhite
        Me.txtSETUMEI.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSETUMEI.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtSETUMEI.Location = New System.Drawing.Point(12, 24)
        Me.txtSETUMEI.MaxLength = 50
        Me.txtSETUMEI.Name = "txtSETUMEI"
        Me.txtSETUMEI.Size = New System.Drawing.Size(372, 19)
        Me.txtSETUMEI.TabIndex = 184
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(444, 46)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(31, 12)
        Me.Label8.TabIndex = 191
        Me.Label8.Text = "単価"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 12)
        Me.Label2.TabIndex = 197
        Me.Label2.Text = "単価の説明"
        '
        'btnADD
        '
        Me.btnADD.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnADD.BackColor = System.Drawing.SystemColors.Control
        Me.btnADD.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnADD.FlatAppearance.BorderColor = System.Drawing.Color.PapayaWhip
        Me.btnADD.FlatAppearance.BorderSize = 0
        Me.btnADD.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnADD.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnADD.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnADD.ForeColor = System.Drawing.Color.RoyalBlue
        Me.btnADD.Location = New System.Drawing.Point(437, 368)
        Me.btnADD.Name = "btnADD"
        Me.btnADD.Size = New System.Drawing.Size(102, 38)
        Me.btnADD.TabIndex = 209
        Me.btnADD.Text = "単価を適用"
        Me.btnADD.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClose.FlatAppearance.BorderColor = System.Drawing.Color.PapayaWhip
        Me.btnClose.FlatAppearance.BorderSize = 0
        Me.btnClose.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnClose.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnClose.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.SaddleBrown
        Me.btnClose.Location = New System.Drawing.Point(550, 368)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(102, 38)
        Me.btnClose.TabIndex = 208
        Me.btnClose.Text = "閉じる(&C)"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(127, 12)
        Me.Label1.TabIndex = 211
        Me.Label1.Text = "この単価使用時の名称"
        '
        'txtNAMAE
        '
        Me.txtNAMAE.BackColor = System.Drawing.Color.FloralWhite
        Me.txtNAMAE.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtNAMAE.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtNAMAE.Location = New System.Drawing.Point(12, 61)
        Me.txtNAMAE.MaxLength = 50
        Me.txtNAMAE.Name = "txtNAMAE"
        Me.txtNAMAE.Size = New System.Drawing.Size(372, 19)
        Me.txtNAMAE.TabIndex = 210
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 83)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(127, 12)
        Me.Label3.TabIndex = 213
        Me.Label3.Text = "この単価使用時の規格"
        '
        'txtKIKAKU
        '
        Me.txtKIKAKU.BackColor = System.Drawing.Color.FloralWhite
        Me.txtKIKAKU.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKIKAKU.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtKIKAKU.Location = New System.Drawing.Point(12, 98)
        Me.txtKIKAKU.MaxLength = 50
        Me.txtKIKAKU.Name = "txtKIKAKU"
        Me.txtKIKAKU.Size = New System.Drawing.Size(372, 19)
        Me.txtKIKAKU.TabIndex = 212
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(12, 129)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(640, 232)
        Me.DataGridView1.TabIndex = 214
        '
        'btnListAdd
        '
        Me.btnListAdd.Location = New System.Drawing.Point(523, 59)
        Me.btnListAdd.Name = "btnListAdd"
        Me.btnListAdd.Size = New System.Drawing.Size(75, 23)
        Me.btnListAdd.TabIndex = 215
        Me.btnListAdd.Text = "リストへ追加"
        Me.btnListAdd.UseVisualStyleBackColor = True
        '
        'lblZID
        '
        Me.lblZID.AutoSize = True
        Me.lblZID.Location = New System.Drawing.Point(16, 368)
        Me.lblZID.Name = "lblZID"
        Me.lblZID.Size = New System.Drawing.Size(0, 12)
        Me.lblZID.TabIndex = 216
        '
        'lblAUTONO
        '
        Me.lblAUTONO.AutoSize = True
        Me.lblAUTONO.Location = New System.Drawing.Point(137, 368)
        Me.lblAUTONO.Name = "lblAUTONO"
        Me.lblAUTONO.Size = New System.Drawing.Size(0, 12)
        Me.lblAUTONO.TabIndex = 217
        '
        'frmTanka
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(664, 415)
        Me.Controls.Add(Me.lblAUTONO)
        Me.Controls.Add(Me.lblZID)
        Me.Controls.Add(Me.btnListAdd)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtKIKAKU)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtNAMAE)
        Me.Controls.Add(Me.btnADD)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtTanka)
        Me.Controls.Add(Me.txtSETUMEI)
        Me.Controls.Add(Me.Label8)
        Me.Name = "frmTanka"
        Me.Text = "関連データ表示フォーム"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtTanka As System.Windows.Forms.TextBox
    Friend WithEvents txtSETUMEI As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnADD As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNAMAE As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtKIKAKU As System.Windows.Forms.TextBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents btnListAdd As System.Windows.Forms.Button
    Friend WithEvents lblZID As System.Windows.Forms.Label
    Friend WithEvents lblAUTONO As System.Windows.Forms.Label
End Class
