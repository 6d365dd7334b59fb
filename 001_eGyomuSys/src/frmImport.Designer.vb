<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImport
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
        Me.lstROOT = New System.Windows.Forms.ListBox()
        Me.lstBUNRUI = New System.Windows.Forms.ListBox()
        Me.dgLAST = New System.Windows.Forms.DataGridView()
        Me.IID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NAMAE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KIKAKU = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TANI = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TANKA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        CType(Me.dgLAST, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lstROOT
        '
        Me.lstROOT.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstROOT.FormattingEnabled = True
        Me.lstROOT.ItemHeight = 12
        Me.lstROOT.Location = New System.Drawing.Point(12, 12)
        Me.lstROOT.Name = "lstROOT"
        Me.lstROOT.Size = New System.Drawing.Size(175, 388)
        Me.lstROOT.TabIndex = 7
        '
        'lstBUNRUI
        '
        Me.lstBUNRUI.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstBUNRUI.FormattingEnabled = True
        Me.lstBUNRUI.ItemHeight = 12
        Me.lstBUNRUI.Location = New System.Drawing.Point(202, 12)
        Me.lstBUNRUI.Name = "lstBUNRUI"
        Me.lstBUNRUI.Size = New System.Drawing.Size(488, 124)
        Me.lstBUNRUI.TabIndex = 8
        '
        'dgLAST
        '
        Me.dgLAST.AllowUserToAddRows = False
        Me.dgLAST.AllowUserToDeleteRows = False
        Me.dgLAST.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgLAST.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgLAST.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IID, Me.NAMAE, Me.KIKAKU, Me.TANI, Me.TANKA})
        Me.dgLAST.Location = New System.Drawing.Point(202, 146)
        Me.dgLAST.MultiSelect = False
        Me.dgLAST.Name = "dgLAST"
        Me.dgLAST.ReadOnly = True
        Me.dgLAST.RowTemplate.Height = 21
        Me.dgLAST.Size = New System.Drawing.Size(488, 252)
        Me.dgLAST.TabIndex = 9
        '
        'IID
        '
        Me.IID.DataPropertyName = "IID"
        Me.IID.HeaderText = "ID"
        Me.IID.Name = "IID"
        Me.IID.ReadOnly = True
        Me.IID.Width = 80
        '
        'NAMAE
        '
        Me.NAMAE.DataPropertyName = "NAMAE"
        Me.NAMAE.HeaderText = "名称"
        Me.NAMAE.Name = "NAMAE"
        Me.NAMAE.ReadOnly = True
        Me.NAMAE.Width = 200
        '
        'KIKAKU
        '
        Me.KIKAKU.DataPropertyName = "KIKAKU"
        Me.KIKAKU.HeaderText = "規格"
        Me.KIKAKU.Name = "KIKAKU"
        Me.KIKAKU.ReadOnly = True
        Me.KIKAKU.Width = 180
        '
        'TANI
        '
        Me.TANI.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.TANI.DataPropertyName = "TANI"
        Me.TANI.HeaderText = "単位"
        Me.TANI.Name = "TANI"
        Me.TANI.ReadOnly = True
        Me.TANI.Width = 54
        '
        'TANKA
        '
        Me.TANKA.DataPropertyName = "TANKA"
        Me.TANKA.HeaderText = "単価"
        Me.TANKA.Name = "TANKA"
        Me.TANKA.ReadOnly = True
        Me.TANKA.Width = 60
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1.Location = New System.Drawing.Point(454, 420)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(134, 33)
        Me.Button1.TabIndex = 152
        Me.Button1.Text = "ファイル取り込み"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.SaddleBrown
        Me.btnClose.Location = New System.Drawing.Point(601, 420)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(89, 33)
        Me.btnClose.TabIndex = 151
        Me.btnClose.Text = "閉じる"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.DefaultExt = "pts"
        Me.OpenFileDialog1.Filter = "追加データファイル (*.pts)|*.pts|すべてのファイル (*.*)|*.*"
        Me.OpenFileDialog1.Title = "取り込むファイルを指定してください。"
        '
        'frmImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(705, 469)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lstROOT)
        Me.Controls.Add(Me.lstBUNRUI)
        Me.Controls.Add(Me.dgLAST)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImport"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "マスターファイル取り込み"
        CType(Me.dgLAST, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lstROOT As System.Windows.Forms.ListBox
    Friend WithEvents lstBUNRUI As System.Windows.Forms.ListBox
    Friend WithEvents dgLAST As System.Windows.Forms.DataGridView
    Friend WithEvents IID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NAMAE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KIKAKU As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TANI As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TANKA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
