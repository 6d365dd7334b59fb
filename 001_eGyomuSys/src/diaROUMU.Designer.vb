<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class diaROUMU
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
        Me.lvROUMU = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtIID = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtNAMAE = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtTANKA = New System.Windows.Forms.TextBox
        Me.btnSADD = New System.Windows.Forms.Button
        Me.btnDEL = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lvROUMU
        '
        Me.lvROUMU.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.lvROUMU.FullRowSelect = True
        Me.lvROUMU.GridLines = True
        Me.lvROUMU.HideSelection = False
        Me.lvROUMU.Location = New System.Drawing.Point(12, 12)
        Me.lvROUMU.MultiSelect = False
        Me.lvROUMU.Name = "lvROUMU"
        Me.lvROUMU.Size = New System.Drawing.Size(504, 220)
        Me.lvROUMU.TabIndex = 6
        Me.lvROUMU.UseCompatibleStateImageBehavior = False
        Me.lvROUMU.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "労務ID"
        Me.ColumnHeader1.Width = 80
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "分類"
        Me.ColumnHeader2.Width = 60
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "名称"
        Me.ColumnHeader3.Width = 240
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "単価"
        Me.ColumnHeader4.Width = 100
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 247)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "労務ID"
        '
        'txtIID
        '
        Me.txtIID.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtIID.Location = New System.Drawing.Point(70, 244)
        Me.txtIID.MaxLength = 10
        Me.txtIID.Name = "txtIID"
        Me.txtIID.Size = New System.Drawing.Size(100, 19)
        Me.txtIID.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(190, 247)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "名称"
        '
        'txtNAMAE
        '
        Me.txtNAMAE.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtNAMAE.Location = New System.Drawing.Point(230, 244)
        Me.txtNAMAE.MaxLength = 50
        Me.txtNAMAE.Name = "txtNAMAE"
        Me.txtNAMAE.Size = New System.Drawing.Size(286, 19)
        Me.txtNAMAE.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 277)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "単価"
        '
        'txtTANKA
        '
        Me.txtTANKA.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTANKA.Location = New System.Drawing.Point(70, 274)
        Me.txtTANKA.MaxLength = 12
        Me.txtTANKA.Name = "txtTANKA"
        Me.txtTANKA.Size = New System.Drawing.Size(100, 19)
        Me.txtTANKA.TabIndex = 2
        Me.txtTANKA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnSADD
        '
        Me.btnSADD.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSADD.Location = New System.Drawing.Point(230, 306)
        Me.btnSADD.Name = "btnSADD"
        Me.btnSADD.Size = New System.Drawing.Size(108, 23)
        Me.btnSADD.TabIndex = 3
        Me.btnSADD.Text = "労務費登録"
        Me.btnSADD.UseVisualStyleBackColor = True
        '
        'btnDEL
        '
        Me.btnDEL.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnDEL.ForeColor = System.Drawing.Color.Red
        Me.btnDEL.Location = New System.Drawing.Point(350, 306)
        Me.btnDEL.Name = "btnDEL"
        Me.btnDEL.Size = New System.Drawing.Size(75, 23)
        Me.btnDEL.TabIndex = 4
        Me.btnDEL.Text = "削除"
        Me.btnDEL.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClose.Location = New System.Drawing.Point(441, 306)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "閉じる"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'diaROUMU
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(528, 341)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnDEL)
        Me.Controls.Add(Me.btnSADD)
        Me.Controls.Add(Me.txtTANKA)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtNAMAE)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtIID)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lvROUMU)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "diaROUMU"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "労務費マスター編集フォーム"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lvROUMU As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtIID As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNAMAE As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtTANKA As System.Windows.Forms.TextBox
    Friend WithEvents btnSADD As System.Windows.Forms.Button
    Friend WithEvents btnDEL As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
