<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MDIMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MDIMain))
        Me.MenuStrip = New System.Windows.Forms.MenuStrip
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.toolMenuKK = New System.Windows.Forms.ToolStripMenuItem
        Me.toolMenuZA = New System.Windows.Forms.ToolStripMenuItem
        Me.EditMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.UndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tsWINDOW = New System.Windows.Forms.ToolStripMenuItem
        Me.VersionMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip = New System.Windows.Forms.ToolStrip
        Me.tsBtnKLock = New System.Windows.Forms.ToolStripButton
        Me.toolBtnKenmei = New System.Windows.Forms.ToolStripButton
        Me.toolBtnMitumori = New System.Windows.Forms.ToolStripDropDownButton
        Me.ttMITUMORI = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmGAICHU_MITU = New System.Windows.Forms.ToolStripMenuItem
        Me.ttKAKERITSU = New System.Windows.Forms.ToolStripMenuItem
        Me.ttHYOUSHI = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolBtnNippou = New System.Windows.Forms.ToolStripDropDownButton
        Me.ToolStripMenuItemNippouADD = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmGAICHU_NIPPO = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemNippouHOSEI = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton
        Me.toolBtnData = New System.Windows.Forms.ToolStripButton
        Me.ToolBtnIchiran = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.toolDDMaster = New System.Windows.Forms.ToolStripDropDownButton
        Me.tmnShain = New System.Windows.Forms.ToolStripMenuItem
        Me.tmnTSAKIM = New System.Windows.Forms.ToolStripMenuItem
        Me.tmnZAIRYOM = New System.Windows.Forms.ToolStripMenuItem
        Me.RoumuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tmnJISHA = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripDropDownButton
        Me.DLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ULToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbRefresh = New System.Windows.Forms.ToolStripButton
        Me.StatusStrip = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToollblStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.tolllblmyIP = New System.Windows.Forms.ToolStripStatusLabel
        Me.tsTIME = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.AutoSize = False
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.EditMenu, Me.tsWINDOW, Me.VersionMenuItem})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.MdiWindowListItem = Me.tsWINDOW
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.MenuStrip.Size = New System.Drawing.Size(998, 34)
        Me.MenuStrip.TabIndex = 1
        Me.MenuStrip.Text = "MenuStrip"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolMenuKK, Me.toolMenuZA})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(164, 30)
        Me.ToolStripMenuItem1.Text = "マスターファイル取り込み"
        '
        'toolMenuKK
        '
        Me.toolMenuKK.Name = "toolMenuKK"
        Me.toolMenuKK.Size = New System.Drawing.Size(184, 22)
        Me.toolMenuKK.Text = "項目名称ファイル"
        '
        'toolMenuZA
        '
        Me.toolMenuZA.Name = "toolMenuZA"
        Me.toolMenuZA.Size = New System.Drawing.Size(184, 22)
        Me.toolMenuZA.Text = "材料データファイル"
        '
        'EditMenu
        '
        Me.EditMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UndoToolStripMenuItem, Me.ToolStripSeparator6, Me.CutToolStripMenuItem, Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem})
        Me.EditMenu.Name = "EditMenu"
        Me.EditMenu.Size = New System.Drawing.Size(61, 30)
        Me.EditMenu.Text = "編集(&E)"
        Me.EditMenu.Visible = False
        '
        'UndoToolStripMenuItem
        '
        Me.UndoToolStripMenuItem.Image = CType(resources.GetObject("UndoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UndoToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.UndoToolStripMenuItem.Name = "UndoToolStripMenuItem"
        Me.UndoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.UndoToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.UndoToolStripMenuItem.Text = "元に戻す(&U)"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(187, 6)
        '
        'CutToolStripMenuItem
        '
        Me.CutToolStripMenuItem.Image = CType(resources.GetObject("CutToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CutToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        Me.CutToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.CutToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.CutToolStripMenuItem.Text = "切り取り(&T)"
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Image = CType(resources.GetObject("CopyToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CopyToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.CopyToolStripMenuItem.Text = "コピー(&C)"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Image = CType(resources.GetObject("PasteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PasteToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.PasteToolStripMenuItem.Text = "貼り付け(&P)"
        '
        'tsWINDOW
        '
        Me.tsWINDOW.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsWINDOW.Name = "tsWINDOW"
        Me.tsWINDOW.Size = New System.Drawing.Size(80, 30)
        Me.tsWINDOW.Text = "ウインドウ"
        '
        'VersionMenuItem
        '
        Me.VersionMenuItem.Name = "VersionMenuItem"
        Me.VersionMenuItem.Size = New System.Drawing.Size(104, 30)
        Me.VersionMenuItem.Text = "バージョン情報"
        '
        'ToolStrip
        '
        Me.ToolStrip.AutoSize = False
        Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.Left
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsBtnKLock, Me.toolBtnKenmei, Me.toolBtnMitumori, Me.ToolBtnNippou, Me.ToolStripButton4, Me.toolBtnData, Me.ToolBtnIchiran, Me.ToolStripSeparator1, Me.toolDDMaster, Me.ToolStripSeparator4, Me.ToolStripButton1, Me.toolStripSeparator2, Me.ToolStripButton2, Me.ToolStripSeparator9, Me.tsbRefresh})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 34)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(150, 661)
        Me.ToolStrip.TabIndex = 0
        Me.ToolStrip.Text = "ToolStrip"
        '
        'tsBtnKLock
        '
        Me.tsBtnKLock.AutoSize = False
        Me.tsBtnKLock.BackColor = System.Drawing.Color.LightGreen
        Me.tsBtnKLock.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsBtnKLock.Image = CType(resources.GetObject("tsBtnKLock.Image"), System.Drawing.Image)
        Me.tsBtnKLock.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBtnKLock.Margin = New System.Windows.Forms.Padding(5)
        Me.tsBtnKLock.Name = "tsBtnKLock"
        Me.tsBtnKLock.Padding = New System.Windows.Forms.Padding(5)
        Me.tsBtnKLock.Size = New System.Drawing.Size(120, 30)
        Me.tsBtnKLock.Text = "件名ロック解除中"
        Me.tsBtnKLock.ToolTipText = "件名の選択ロックを解除します"
        '
        'toolBtnKenmei
        '
        Me.toolBtnKenmei.AutoSize = False
        Me.toolBtnKenmei.AutoToolTip = False
        Me.toolBtnKenmei.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.toolBtnKenmei.Font = New System.Drawing.Font("メイリオ", 10.25!)
        Me.toolBtnKenmei.Image = CType(resources.GetObject("toolBtnKenmei.Image"), System.Drawing.Image)
        Me.toolBtnKenmei.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.toolBtnKenmei.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolBtnKenmei.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolBtnKenmei.Margin = New System.Windows.Forms.Padding(5)
        Me.toolBtnKenmei.Name = "toolBtnKenmei"
        Me.toolBtnKenmei.Padding = New System.Windows.Forms.Padding(10)
        Me.toolBtnKenmei.Size = New System.Drawing.Size(140, 40)
        Me.toolBtnKenmei.Text = "物件管理業務"
        Me.toolBtnKenmei.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.toolBtnKenmei.ToolTipText = "件名登録処理をおこないます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "件名データは各業務を行なうときに必要です。"
        '
        'toolBtnMitumori
        '
        Me.toolBtnMitumori.AutoSize = False
        Me.toolBtnMitumori.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.toolBtnMitumori.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ttMITUMORI, Me.tsmGAICHU_MITU, Me.ttKAKERITSU, Me.ttHYOUSHI})
        Me.toolBtnMitumori.Font = New System.Drawing.Font("メイリオ", 10.25!)
        Me.toolBtnMitumori.Image = CType(resources.GetObject("toolBtnMitumori.Image"), System.Drawing.Image)
        Me.toolBtnMitumori.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.toolBtnMitumori.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolBtnMitumori.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolBtnMitumori.Margin = New System.Windows.Forms.Padding(5)
        Me.toolBtnMitumori.Name = "toolBtnMitumori"
        Me.toolBtnMitumori.Padding = New System.Windows.Forms.Padding(10)
        Me.toolBtnMitumori.Size = New System.Drawing.Size(140, 40)
        Me.toolBtnMitumori.Text = "見積り業務"
        Me.toolBtnMitumori.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.toolBtnMitumori.ToolTipText = "見積り作業をおこないます。"
        '
        'ttMITUMORI
        '
        Me.ttMITUMORI.Name = "ttMITUMORI"
        Me.ttMITUMORI.Size = New System.Drawing.Size(192, 26)
        Me.ttMITUMORI.Text = "見積り登録"
        '
        'tsmGAICHU_MITU
        '
        Me.tsmGAICHU_MITU.Name = "tsmGAICHU_MITU"
        Me.tsmGAICHU_MITU.Size = New System.Drawing.Size(192, 26)
        Me.tsmGAICHU_MITU.Text = "外注予算登録"
        '
        'ttKAKERITSU
        '
        Me.ttKAKERITSU.Name = "ttKAKERITSU"
        Me.ttKAKERITSU.Size = New System.Drawing.Size(192, 26)
        Me.ttKAKERITSU.Text = "実行予算額調整"
        Me.ttKAKERITSU.ToolTipText = "見積り内容をもとに" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "原価率・売値率による集計の実行" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "諸経費・管" & _
            "理費などの追加" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "をおこないます。"
        '
        'ttHYOUSHI
        '
        Me.ttHYOUSHI.Name = "ttHYOUSHI"
        Me.ttHYOUSHI.Size = New System.Drawing.Size(192, 26)
        Me.ttHYOUSHI.Text = "表紙データ＆印刷"
        Me.ttHYOUSHI.ToolTipText = "指定した件名の表紙を作成します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "複数作成可能です。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "印刷もこちらからおこな" & _
            "います。"
        '
        'ToolBtnNippou
        '
        Me.ToolBtnNippou.AutoSize = False
        Me.ToolBtnNippou.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ToolBtnNippou.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemNippouADD, Me.tsmGAICHU_NIPPO, Me.ToolStripMenuItemNippouHOSEI})
        Me.ToolBtnNippou.Font = New System.Drawing.Font("メイリオ", 10.25!)
        Me.ToolBtnNippou.Image = CType(resources.GetObject("ToolBtnNippou.Image"), System.Drawing.Image)
        Me.ToolBtnNippou.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolBtnNippou.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolBtnNippou.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBtnNippou.Name = "ToolBtnNippou"
        Me.ToolBtnNippou.Size = New System.Drawing.Size(140, 40)
        Me.ToolBtnNippou.Text = "日報業務"
        Me.ToolBtnNippou.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolBtnNippou.ToolTipText = "日報入力業務を行います。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "確認・集計などもできます。"
        '
        'ToolStripMenuItemNippouADD
        '
        Me.ToolStripMenuItemNippouADD.Name = "ToolStripMenuItemNippouADD"
        Me.ToolStripMenuItemNippouADD.Size = New System.Drawing.Size(164, 26)
        Me.ToolStripMenuItemNippouADD.Text = "日報登録"
        Me.ToolStripMenuItemNippouADD.ToolTipText = "日付単位で社員、件名、使用部材、出勤状況などを登録します"
        '
        'tsmGAICHU_NIPPO
        '
        Me.tsmGAICHU_NIPPO.Name = "tsmGAICHU_NIPPO"
        Me.tsmGAICHU_NIPPO.Size = New System.Drawing.Size(164, 26)
        Me.tsmGAICHU_NIPPO.Text = "外注実績登録"
        '
        'ToolStripMenuItemNippouHOSEI
        '
        Me.ToolStripMenuItemNippouHOSEI.Name = "ToolStripMenuItemNippouHOSEI"
        Me.ToolStripMenuItemNippouHOSEI.Size = New System.Drawing.Size(164, 26)
        Me.ToolStripMenuItemNippouHOSEI.Text = "集計確認"
        Me.ToolStripMenuItemNippouHOSEI.ToolTipText = "日報に入力した内容をもとに集計表示をします"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.AutoSize = False
        Me.ToolStripButton4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ToolStripButton4.Font = New System.Drawing.Font("メイリオ", 10.25!)
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripButton4.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(140, 40)
        Me.ToolStripButton4.Text = "工事原価確認"
        Me.ToolStripButton4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripButton4.ToolTipText = "見積りと日報の比較など" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "原価管理をおこないます。"
        '
        'toolBtnData
        '
        Me.toolBtnData.AutoSize = False
        Me.toolBtnData.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.toolBtnData.Font = New System.Drawing.Font("メイリオ", 10.25!)
        Me.toolBtnData.Image = CType(resources.GetObject("toolBtnData.Image"), System.Drawing.Image)
        Me.toolBtnData.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.toolBtnData.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolBtnData.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolBtnData.Margin = New System.Windows.Forms.Padding(5)
        Me.toolBtnData.Name = "toolBtnData"
        Me.toolBtnData.Padding = New System.Windows.Forms.Padding(10)
        Me.toolBtnData.Size = New System.Drawing.Size(140, 40)
        Me.toolBtnData.Text = "データ処理"
        Me.toolBtnData.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.toolBtnData.ToolTipText = "バックアップや復元など行います。"
        '
        'ToolBtnIchiran
        '
        Me.ToolBtnIchiran.AutoSize = False
        Me.ToolBtnIchiran.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ToolBtnIchiran.Font = New System.Drawing.Font("メイリオ", 10.25!)
        Me.ToolBtnIchiran.Image = CType(resources.GetObject("ToolBtnIchiran.Image"), System.Drawing.Image)
        Me.ToolBtnIchiran.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolBtnIchiran.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolBtnIchiran.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBtnIchiran.Name = "ToolBtnIchiran"
        Me.ToolBtnIchiran.Size = New System.Drawing.Size(140, 40)
        Me.ToolBtnIchiran.Text = "一覧表印刷"
        Me.ToolBtnIchiran.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolBtnIchiran.ToolTipText = "件名台帳、得意先一覧、社員一覧を印刷できます。"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(148, 6)
        '
        'toolDDMaster
        '
        Me.toolDDMaster.AutoSize = False
        Me.toolDDMaster.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmnShain, Me.tmnTSAKIM, Me.tmnZAIRYOM, Me.RoumuToolStripMenuItem, Me.tmnJISHA})
        Me.toolDDMaster.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.toolDDMaster.Image = My.Resources.Resource1.master1
        Me.toolDDMaster.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolDDMaster.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolDDMaster.Name = "toolDDMaster"
        Me.toolDDMaster.Padding = New System.Windows.Forms.Padding(10)
        Me.toolDDMaster.Size = New System.Drawing.Size(148, 100)
        Me.toolDDMaster.Text = "マスター管理"
        Me.toolDDMaster.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.toolDDMaster.ToolTipText = "マスター管理を行ないます。"
        '
        'tmnShain
        '
        Me.tmnShain.Name = "tmnShain"
        Me.tmnShain.Size = New System.Drawing.Size(169, 24)
        Me.tmnShain.Text = "社員マスター"
        '
        'tmnTSAKIM
        '
        Me.tmnTSAKIM.Name = "tmnTSAKIM"
        Me.tmnTSAKIM.Size = New System.Drawing.Size(169, 24)
        Me.tmnTSAKIM.Text = "得意先マスター"
        '
        'tmnZAIRYOM
        '
        Me.tmnZAIRYOM.Name = "tmnZAIRYOM"
        Me.tmnZAIRYOM.Size = New System.Drawing.Size(169, 24)
        Me.tmnZAIRYOM.Text = "材料マスター"
        '
        'RoumuToolStripMenuItem
        '
        Me.RoumuToolStripMenuItem.Name = "RoumuToolStripMenuItem"
        Me.RoumuToolStripMenuItem.Size = New System.Drawing.Size(169, 24)
        Me.RoumuToolStripMenuItem.Text = "労務費マスター"
        '
        'tmnJISHA
        '
        Me.tmnJISHA.Name = "tmnJISHA"
        Me.tmnJISHA.Size = New System.Drawing.Size(169, 24)
        Me.tmnJISHA.Text = "自社情報設定"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(148, 6)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.AutoSize = False
        Me.ToolStripButton1.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolStripButton1.Image = My.Resources.Resource1.lblBtn2
        Me.ToolStripButton1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripButton1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(140, 40)
        Me.ToolStripButton1.Text = "システム管理"
        Me.ToolStripButton1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripButton1.ToolTipText = "システムの設定を変更できます。"
        '
        'toolStripSeparator2
        '
        Me.toolStripSeparator2.AutoSize = False
        Me.toolStripSeparator2.Name = "toolStripSeparator2"
        Me.toolStripSeparator2.Size = New System.Drawing.Size(148, 6)
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.AutoSize = False
        Me.ToolStripButton2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DLToolStripMenuItem, Me.ULToolStripMenuItem})
        Me.ToolStripButton2.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolStripButton2.Image = My.Resources.Resource1.arrow
        Me.ToolStripButton2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.ToolStripButton2.Size = New System.Drawing.Size(140, 40)
        Me.ToolStripButton2.Text = "ｅWebサーバー接続"
        Me.ToolStripButton2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripButton2.ToolTipText = "インターネット上のサーバーからデータをダウンロードします"
        Me.ToolStripButton2.Visible = False
        '
        'DLToolStripMenuItem
        '
        Me.DLToolStripMenuItem.Name = "DLToolStripMenuItem"
        Me.DLToolStripMenuItem.Size = New System.Drawing.Size(195, 24)
        Me.DLToolStripMenuItem.Text = "補助データ取得処理"
        '
        'ULToolStripMenuItem
        '
        Me.ULToolStripMenuItem.Enabled = False
        Me.ULToolStripMenuItem.Name = "ULToolStripMenuItem"
        Me.ULToolStripMenuItem.Size = New System.Drawing.Size(195, 24)
        Me.ULToolStripMenuItem.Text = "データ転送処理"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(148, 6)
        '
        'tsbRefresh
        '
        Me.tsbRefresh.AutoSize = False
        Me.tsbRefresh.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.tsbRefresh.Enabled = False
        Me.tsbRefresh.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tsbRefresh.Image = My.Resources.Resource1.refresh1
        Me.tsbRefresh.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbRefresh.Name = "tsbRefresh"
        Me.tsbRefresh.Size = New System.Drawing.Size(140, 70)
        Me.tsbRefresh.Text = "バージョンアップ"
        Me.tsbRefresh.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.tsbRefresh.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tsbRefresh.Visible = False
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel, Me.ToollblStatus, Me.tolllblmyIP, Me.tsTIME})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 695)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(998, 27)
        Me.StatusStrip.SizingGrip = False
        Me.StatusStrip.TabIndex = 7
        Me.StatusStrip.Text = "StatusStrip"
        '
        'ToolStripStatusLabel
        '
        Me.ToolStripStatusLabel.Name = "ToolStripStatusLabel"
        Me.ToolStripStatusLabel.Size = New System.Drawing.Size(68, 22)
        Me.ToolStripStatusLabel.Text = "ステータス"
        '
        'ToollblStatus
        '
        Me.ToollblStatus.AutoSize = False
        Me.ToollblStatus.BackColor = System.Drawing.Color.White
        Me.ToollblStatus.Name = "ToollblStatus"
        Me.ToollblStatus.Size = New System.Drawing.Size(500, 22)
        Me.ToollblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tolllblmyIP
        '
        Me.tolllblmyIP.BackColor = System.Drawing.Color.Gainsboro
        Me.tolllblmyIP.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.tolllblmyIP.Margin = New System.Windows.Forms.Padding(15, 3, 0, 2)
        Me.tolllblmyIP.Name = "tolllblmyIP"
        Me.tolllblmyIP.Size = New System.Drawing.Size(72, 22)
        Me.tolllblmyIP.Text = "　　　　　"
        Me.tolllblmyIP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsTIME
        '
        Me.tsTIME.Margin = New System.Windows.Forms.Padding(120, 3, 0, 2)
        Me.tsTIME.Name = "tsTIME"
        Me.tsTIME.Size = New System.Drawing.Size(208, 22)
        Me.tsTIME.Spring = True
        Me.tsTIME.Text = "TIME"
        Me.tsTIME.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'MDIMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(998, 722)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.StatusStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "MDIMain"
        Me.Text = "e-業務管理システム.net"
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents EditMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UndoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolBtnData As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolDDMaster As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToollblStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tmnShain As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmnTSAKIM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmnZAIRYOM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmnJISHA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents tolllblmyIP As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsWINDOW As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsTIME As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsbRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBtnIchiran As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolBtnMitumori As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ttMITUMORI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ttHYOUSHI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ttKAKERITSU As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolBtnNippou As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripMenuItemNippouADD As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemNippouHOSEI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolBtnKenmei As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsBtnKLock As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents RoumuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmGAICHU_MITU As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmGAICHU_NIPPO As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents VersionMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents DLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ULToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolMenuKK As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolMenuZA As System.Windows.Forms.ToolStripMenuItem
End Class
