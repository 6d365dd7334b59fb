<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmData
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnBACKUP = New System.Windows.Forms.Button()
        Me.btnRESTORE = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.btnCLOSE = New System.Windows.Forms.Button()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "サーバーのデータをファイルにバックアップします。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "復元はバックアップファイルの内容でデータを上書き・追加します。"
        '
        'btnBACKUP
        '
        Me.btnBACKUP.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnBACKUP.Location = New System.Drawing.Point(12, 56)
        Me.btnBACKUP.Name = "btnBACKUP"
        Me.btnBACKUP.Size = New System.Drawing.Size(130, 38)
        Me.btnBACKUP.TabIndex = 1
        Me.btnBACKUP.Text = "バックアップ"
        Me.btnBACKUP.UseVisualStyleBackColor = True
        '
        'btnRESTORE
        '
        Me.btnRESTORE.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRESTORE.ForeColor = System.Drawing.Color.DarkGreen
        Me.btnRESTORE.Location = New System.Drawing.Point(154, 56)
        Me.btnRESTORE.Name = "btnRESTORE"
        Me.btnRESTORE.Size = New System.Drawing.Size(130, 38)
        Me.btnRESTORE.TabIndex = 2
        Me.btnRESTORE.Text = "復元"
        Me.btnRESTORE.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.LightCyan
        Me.TextBox1.Location = New System.Drawing.Point(12, 106)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox1.Size = New System.Drawing.Size(480, 220)
        Me.TextBox1.TabIndex = 3
        '
        'btnCLOSE
        '
        Me.btnCLOSE.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCLOSE.ForeColor = System.Drawing.Color.SaddleBrown
        Me.btnCLOSE.Location = New System.Drawing.Point(392, 338)
        Me.btnCLOSE.Name = "btnCLOSE"
        Me.btnCLOSE.Size = New System.Drawing.Size(100, 38)
        Me.btnCLOSE.TabIndex = 4
        Me.btnCLOSE.Text = "閉じる"
        Me.btnCLOSE.UseVisualStyleBackColor = True
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.DefaultExt = "pts"
        Me.SaveFileDialog1.Filter = "バックアップファイル (*.pts)|*.pts|すべてのファイル (*.*)|*.*"
        Me.SaveFileDialog1.Title = "バックアップファイルを指定してください。"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.DefaultExt = "pts"
        Me.OpenFileDialog1.Filter = "バックアップファイル (*.pts)|*.pts|すべてのファイル (*.*)|*.*"
        Me.OpenFileDialog1.Title = "復元するバックアップファイルを指定してください。"
        '
        'frmData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FloralWhite
        Me.ClientSize = New System.Drawing.Size(504, 388)
        Me.Controls.Add(Me.btnCLOSE)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.btnRESTORE)
        Me.Controls.Add(Me.btnBACKUP)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmData"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "データ処理"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnBACKUP As System.Windows.Forms.Button
    Friend WithEvents btnRESTORE As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents btnCLOSE As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
