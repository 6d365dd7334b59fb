<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ss1
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (Me.components Is Nothing) Then
                Me.components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ApplicationTitle As System.Windows.Forms.Label
    Friend WithEvents Version As System.Windows.Forms.Label
    Friend WithEvents Copyright As System.Windows.Forms.Label
    Friend WithEvents MainLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DetailsLayoutPanel As System.Windows.Forms.TableLayoutPanel

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ss1))
    Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
    Me.MainLayoutPanel = New System.Windows.Forms.TableLayoutPanel
    Me.DetailsLayoutPanel = New System.Windows.Forms.TableLayoutPanel
    Me.Version = New System.Windows.Forms.Label
    Me.Copyright = New System.Windows.Forms.Label
    Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
    Me.lblStatus = New System.Windows.Forms.Label
    Me.ApplicationTitle = New System.Windows.Forms.Label
    Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
    Me.MainLayoutPanel.SuspendLayout()
    Me.DetailsLayoutPanel.SuspendLayout()
    Me.FlowLayoutPanel1.SuspendLayout()
    Me.SuspendLayout()
    '
    'MainLayoutPanel
    '
    Me.MainLayoutPanel.BackgroundImage = CType(resources.GetObject("MainLayoutPanel.BackgroundImage"), System.Drawing.Image)
    Me.MainLayoutPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.MainLayoutPanel.ColumnCount = 2
    Me.MainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 243.0!))
    Me.MainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 253.0!))
    Me.MainLayoutPanel.Controls.Add(Me.DetailsLayoutPanel, 1, 1)
    Me.MainLayoutPanel.Controls.Add(Me.FlowLayoutPanel1, 0, 1)
    Me.MainLayoutPanel.Controls.Add(Me.ApplicationTitle, 1, 0)
    Me.MainLayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
    Me.MainLayoutPanel.Location = New System.Drawing.Point(0, 0)
    Me.MainLayoutPanel.Name = "MainLayoutPanel"
    Me.MainLayoutPanel.RowCount = 2
    Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 204.0!))
    Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 52.0!))
    Me.MainLayoutPanel.Size = New System.Drawing.Size(496, 303)
    Me.MainLayoutPanel.TabIndex = 0
    '
    'DetailsLayoutPanel
    '
    Me.DetailsLayoutPanel.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.DetailsLayoutPanel.BackColor = System.Drawing.Color.Transparent
    Me.DetailsLayoutPanel.ColumnCount = 1
    Me.DetailsLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 247.0!))
    Me.DetailsLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 142.0!))
    Me.DetailsLayoutPanel.Controls.Add(Me.Version, 0, 0)
    Me.DetailsLayoutPanel.Controls.Add(Me.Copyright, 0, 1)
    Me.DetailsLayoutPanel.Location = New System.Drawing.Point(246, 214)
    Me.DetailsLayoutPanel.Name = "DetailsLayoutPanel"
    Me.DetailsLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
    Me.DetailsLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
    Me.DetailsLayoutPanel.Size = New System.Drawing.Size(247, 79)
    Me.DetailsLayoutPanel.TabIndex = 1
    '
    'Version
    '
    Me.Version.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.Version.BackColor = System.Drawing.Color.Transparent
    Me.Version.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Version.Location = New System.Drawing.Point(3, 9)
    Me.Version.Name = "Version"
    Me.Version.Size = New System.Drawing.Size(241, 20)
    Me.Version.TabIndex = 1
    Me.Version.Text = "Version {0}.{1:00}.{2}.{3}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
    '
    'Copyright
    '
    Me.Copyright.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.Copyright.BackColor = System.Drawing.Color.Transparent
    Me.Copyright.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Copyright.Location = New System.Drawing.Point(3, 39)
    Me.Copyright.Name = "Copyright"
    Me.Copyright.Size = New System.Drawing.Size(241, 40)
    Me.Copyright.TabIndex = 2
    Me.Copyright.Text = "著作権" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  有限会社サンプルソフトウェア" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
    '
    'FlowLayoutPanel1
    '
    Me.FlowLayoutPanel1.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.FlowLayoutPanel1.BackColor = System.Drawing.Color.Transparent
    Me.FlowLayoutPanel1.Controls.Add(Me.ProgressBar1)
    Me.FlowLayoutPanel1.Controls.Add(Me.lblStatus)
    Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.BottomUp
    Me.FlowLayoutPanel1.Location = New System.Drawing.Point(3, 207)
    Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
    Me.FlowLayoutPanel1.Size = New System.Drawing.Size(237, 93)
    Me.FlowLayoutPanel1.TabIndex = 3
    '
    'lblStatus
    '
    Me.lblStatus.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.lblStatus.BackColor = System.Drawing.Color.Transparent
    Me.lblStatus.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblStatus.Location = New System.Drawing.Point(3, 52)
    Me.lblStatus.Name = "lblStatus"
    Me.lblStatus.Size = New System.Drawing.Size(484, 25)
    Me.lblStatus.TabIndex = 2
    '
    'ApplicationTitle
    '
    Me.ApplicationTitle.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.ApplicationTitle.BackColor = System.Drawing.Color.Transparent
    Me.ApplicationTitle.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.ApplicationTitle.Location = New System.Drawing.Point(246, 18)
    Me.ApplicationTitle.Name = "ApplicationTitle"
    Me.ApplicationTitle.Size = New System.Drawing.Size(247, 168)
    Me.ApplicationTitle.TabIndex = 0
    Me.ApplicationTitle.Text = "e-業務管理システム.Net" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
    Me.ApplicationTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
    '
    'ProgressBar1
    '
    Me.ProgressBar1.Location = New System.Drawing.Point(3, 80)
    Me.ProgressBar1.Name = "ProgressBar1"
    Me.ProgressBar1.Size = New System.Drawing.Size(234, 10)
    Me.ProgressBar1.TabIndex = 3
    '
    'ss1
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(496, 303)
    Me.ControlBox = False
    Me.Controls.Add(Me.MainLayoutPanel)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "ss1"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.MainLayoutPanel.ResumeLayout(False)
    Me.DetailsLayoutPanel.ResumeLayout(False)
    Me.FlowLayoutPanel1.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents Timer1 As System.Windows.Forms.Timer
  Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
  Friend WithEvents lblStatus As System.Windows.Forms.Label
  Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
End Class
