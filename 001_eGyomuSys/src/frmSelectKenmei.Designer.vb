<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectKenmei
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
        Me.components = New System.ComponentModel.Container
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnBack = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbTANTO = New System.Windows.Forms.ComboBox
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.txtFURIGANA = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.chkLock = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbTSAKI = New System.Windows.Forms.ComboBox
        Me.btnTANTO = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.chkTanto = New System.Windows.Forms.CheckBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.SystemColors.Control
        Me.btnNext.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnNext.Location = New System.Drawing.Point(424, 425)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(99, 34)
        Me.btnNext.TabIndex = 1
        Me.btnNext.Text = "決定"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnBack.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnBack.Location = New System.Drawing.Point(549, 425)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(99, 34)
        Me.btnBack.TabIndex = 2
        Me.btnBack.Text = "キャンセル"
        Me.btnBack.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(23, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(426, 38)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "作業する件名を選択して下さい" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ﾌﾘｶﾞﾅ(半角)・担当者名・提出先名で絞込みができます"
        '
        'cmbTANTO
        '
        Me.cmbTANTO.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbTANTO.FormattingEnabled = True
        Me.cmbTANTO.Location = New System.Drawing.Point(427, 196)
        Me.cmbTANTO.Name = "cmbTANTO"
        Me.cmbTANTO.Size = New System.Drawing.Size(189, 23)
        Me.cmbTANTO.TabIndex = 8
        '
        'ListBox1
        '
        Me.ListBox1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 15
        Me.ListBox1.Location = New System.Drawing.Point(27, 71)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(383, 364)
        Me.ListBox1.TabIndex = 0
        '
        'txtFURIGANA
        '
        Me.txtFURIGANA.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFURIGANA.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.txtFURIGANA.Location = New System.Drawing.Point(427, 91)
        Me.txtFURIGANA.Name = "txtFURIGANA"
        Me.txtFURIGANA.Size = New System.Drawing.Size(145, 22)
        Me.txtFURIGANA.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(427, 73)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(148, 15)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "物件名称ﾌﾘｶﾞﾅ絞込み"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(427, 178)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(134, 15)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "見積り担当者絞込み"
        '
        'chkLock
        '
        Me.chkLock.AutoSize = True
        Me.chkLock.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkLock.Location = New System.Drawing.Point(27, 445)
        Me.chkLock.Name = "chkLock"
        Me.chkLock.Size = New System.Drawing.Size(336, 23)
        Me.chkLock.TabIndex = 3
        Me.chkLock.Text = "選択している件名を常時選択状態にする"
        Me.chkLock.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(427, 124)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(148, 15)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "提出先・得意先絞込み"
        '
        'cmbTSAKI
        '
        Me.cmbTSAKI.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbTSAKI.FormattingEnabled = True
        Me.cmbTSAKI.Location = New System.Drawing.Point(427, 142)
        Me.cmbTSAKI.Name = "cmbTSAKI"
        Me.cmbTSAKI.Size = New System.Drawing.Size(189, 23)
        Me.cmbTSAKI.TabIndex = 6
        '
        'btnTANTO
        '
        Me.btnTANTO.BackColor = System.Drawing.Color.LemonChiffon
        Me.btnTANTO.Image = Global.eGyomuSys.My.Resources.Resource1.cmbClear
        Me.btnTANTO.Location = New System.Drawing.Point(624, 196)
        Me.btnTANTO.Name = "btnTANTO"
        Me.btnTANTO.Size = New System.Drawing.Size(24, 23)
        Me.btnTANTO.TabIndex = 9
        Me.btnTANTO.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnTANTO, "選択を初期化します")
        Me.btnTANTO.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.LemonChiffon
        Me.Button1.Image = Global.eGyomuSys.My.Resources.Resource1.cmbClear
        Me.Button1.Location = New System.Drawing.Point(581, 90)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(24, 23)
        Me.Button1.TabIndex = 5
        Me.Button1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Button1, "選択を初期化します")
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.LemonChiffon
        Me.Button2.Image = Global.eGyomuSys.My.Resources.Resource1.cmbClear
        Me.Button2.Location = New System.Drawing.Point(624, 142)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(24, 23)
        Me.Button2.TabIndex = 7
        Me.Button2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Button2, "選択を初期化します")
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.Image = Global.eGyomuSys.My.Resources.Resource1.refresh1
        Me.Button3.Location = New System.Drawing.Point(430, 300)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(37, 35)
        Me.Button3.TabIndex = 11
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(428, 338)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 12)
        Me.Label5.TabIndex = 84
        Me.Label5.Text = "再表示"
        Me.Label5.Visible = False
        '
        'chkTanto
        '
        Me.chkTanto.AutoSize = True
        Me.chkTanto.Checked = True
        Me.chkTanto.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTanto.Location = New System.Drawing.Point(429, 236)
        Me.chkTanto.Name = "chkTanto"
        Me.chkTanto.Size = New System.Drawing.Size(167, 16)
        Me.chkTanto.TabIndex = 10
        Me.chkTanto.Text = "担当者絞り込みでスタートする"
        Me.chkTanto.UseVisualStyleBackColor = True
        '
        'frmSelectKenmei
        '
        Me.AcceptButton = Me.btnNext
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.PapayaWhip
        Me.CancelButton = Me.btnBack
        Me.ClientSize = New System.Drawing.Size(677, 495)
        Me.ControlBox = False
        Me.Controls.Add(Me.chkTanto)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnTANTO)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmbTSAKI)
        Me.Controls.Add(Me.chkLock)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtFURIGANA)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.cmbTANTO)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnNext)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmSelectKenmei"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "作業する件名を選択して下さい"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbTANTO As System.Windows.Forms.ComboBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents txtFURIGANA As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkLock As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbTSAKI As System.Windows.Forms.ComboBox
    Friend WithEvents btnTANTO As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkTanto As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
