' Main MDI window of the application. On load it calls pubNew, enables toolbar items according to
' _Run_mode, starts the status-bar clock and opens frmInfomation as the first child. It then fills
' the shared tables _dtSHAIN, _dtTSAKIM, _dtRoumu, _dtBUNRUI and _dtJISHA while a wait dialog is
' shown. Menu and toolbar handlers open child forms through ShowNewForm(Me, form), or show modal
' dialogs and dispose them afterwards. Many of these handlers share a project-selection step that
' depends on the module-level _Kenmei_lock flag and the matching title and lock-button state. When
' the window closes, FrmClosing runs first and Form1.Jurnal_ADD_File(True) runs second.
Imports System.Data.OleDb
Imports excel = Microsoft.Office.Interop.Excel
Imports ValreRen

Public Class MDIMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Backing field for USE_FUKUGO. It starts False, and the only code in this class that touches
    ''' it is the property.
    ''' </summary>
    Private _USE_FUKUGO As Boolean
    Public Property USE_FUKUGO() As Boolean
        Get
            Return _USE_FUKUGO
        End Get
        Set(ByVal value As Boolean)
            _USE_FUKUGO = value
        End Set
    End Property
    ''' <summary>
    ''' Backing field for dtKK. It starts as an empty DataTable, so the getter returns Nothing only
    ''' if a caller assigns Nothing.
    ''' </summary>
    Private _dtKOUMOKU As New DataTable
    Public Property dtKK() As DataTable
        Get
            Return _dtKOUMOKU
        End Get
        Set(ByVal value As DataTable)
            _dtKOUMOKU = value
        End Set
    End Property

    Private isConnect As Boolean = False
    Public m_ChildFormNumber As Integer = 0
    Private dataLength As Integer
    Private statusMes As String = ""
    Private timerCNT As Integer
    Private isInit As Boolean = False
    Private isInitExec As Boolean = False

    ''' <summary>
    ''' Application.Exit closes every open form, so MDIMain_FormClosing still runs its cleanup on
    ''' this path.
    ''' </summary>
    Private Sub ExitToolsStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Application.Exit()
    End Sub

    ''' <summary>
    ''' The control's type is matched by its runtime type name. The lowercase "textbox" test matches
    ''' only the TextBox class itself, not subclasses or MaskedTextBox. The grid test is
    ''' case-sensitive. Any other focused control, such as a ComboBox, is left alone. Assigning CTL
    ''' to tb or dgtb relies on an implicit narrowing conversion.
    ''' </summary>
    Private Sub CutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutToolStripMenuItem.Click
        If ActiveMdiChild Is Nothing Then Exit Sub
        Dim CTL As Control = ActiveMdiChild.ActiveControl
        If CTL IsNot Nothing Then
            Dim tb As TextBox
            Dim dgtb As DataGridViewTextBoxEditingControl
            If CTL.GetType.Name.ToLower = "textbox" Then
                tb = CTL
                tb.Cut()
            ElseIf CTL.GetType.Name = "DataGridViewTextBoxEditingControl" Then
                dgtb = CTL
                dgtb.Cut()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copy writes to the clipboard only when the selection is non-empty. With nothing selected,
    ''' the clipboard keeps its earlier content.
    ''' </summary>
    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        If ActiveMdiChild Is Nothing Then Exit Sub
        Dim CTL As Control = ActiveMdiChild.ActiveControl
        If CTL IsNot Nothing Then
            Dim tb As TextBox
            Dim dgtb As DataGridViewTextBoxEditingControl
            If CTL.GetType.Name.ToLower = "textbox" Then
                tb = CTL
                If tb.SelectedText <> "" Then
                    My.Computer.Clipboard.SetText(tb.SelectedText)
                End If
            ElseIf CTL.GetType.Name = "DataGridViewTextBoxEditingControl" Then
                dgtb = CTL
                If dgtb.SelectedText <> "" Then
                    My.Computer.Clipboard.SetText(dgtb.SelectedText)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same type dispatch as Cut. Paste inserts the clipboard text at the caret of the focused
    ''' TextBox or grid cell editor.
    ''' </summary>
    Private Sub PasteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToolStripMenuItem.Click
        If ActiveMdiChild Is Nothing Then Exit Sub
        Dim CTL As Control = ActiveMdiChild.ActiveControl
        If CTL IsNot Nothing Then
            Dim tb As TextBox
            Dim dgtb As DataGridViewTextBoxEditingControl
            If CTL.GetType.Name.ToLower = "textbox" Then
                tb = CTL
                tb.Paste()
            ElseIf CTL.GetType.Name = "DataGridViewTextBoxEditingControl" Then
                dgtb = CTL
                dgtb.Paste()
            End If
        End If
    End Sub

    ''' <summary>
    ''' LayoutMdi arranges only the MDI children of this form. The three handlers below do the same
    ''' with the other layouts.
    ''' </summary>
    Private Sub CascadeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.LayoutMdi(MdiLayout.Cascade)
    End Sub

    Private Sub TileVerticleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.LayoutMdi(MdiLayout.TileVertical)
    End Sub

    Private Sub TileHorizontalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.LayoutMdi(MdiLayout.TileHorizontal)
    End Sub

    Private Sub ArrangeIconsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.LayoutMdi(MdiLayout.ArrangeIcons)
    End Sub

    ''' <summary>
    ''' Me.MdiChildren returns an array, so closing children inside the loop does not disturb the
    ''' iteration. A child can still cancel its own close in its FormClosing event.
    ''' </summary>
    Private Sub CloseAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Close all child forms of the parent.
        Dim ChildForm As Form
        For Each ChildForm In Me.MdiChildren
            ChildForm.Close()
        Next
    End Sub

    ''' <summary>
    ''' Both steps share one Try. If FrmClosing throws, Jurnal_ADD_File is skipped and only the
    ''' exception text is logged. e.Cancel is never set, so the window closes in every case.
    ''' </summary>
    Private Sub MDIMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try

            FrmClosing()
            Form1.Jurnal_ADD_File(True)
        Catch ex As Exception
            PTS.SaveLog(ex.ToString)
        End Try
    End Sub

    Private Sub MDIMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' If pubNew fails, the error is shown and the form closes at once. Toolbar setup, the
            ' timer and the table loads below are all skipped.
            pubNew(Me, Nothing)
        Catch ex As Exception
            PTS.ShowMsg(PtsClass.MsgType.FreeError, "初期化エラーです。設定の内容をご確認ください。" & vbCrLf & _
                                                "ｼｽﾃﾑﾒｯｾｰｼﾞ：" & ex.Message, "処理エラー", "", "")
            Me.Close()
            Exit Sub
        End Try
        ToolStripButton1.Enabled = True
        ' For example, MITUMORI disables ToolStripButton4 and ToolBtnNippou but keeps
        ' tsmGAICHU_MITU enabled. GENBA disables all three. FULL, TEST and any unlisted mode
        ' enable all three. Only TEST also disables ToolStripButton2, tsbRefresh, toolBtnData and
        ' ToolBtnIchiran; every other mode leaves those four in their designer state.
        Select Case _Run_mode
            Case RunMode.MITUMORI
                ToolStripButton4.Enabled = False
                ToolBtnNippou.Enabled = False
                tsmGAICHU_MITU.Enabled = True
            Case RunMode.GENBA
                ToolStripButton4.Enabled = False
                ToolBtnNippou.Enabled = False
                tsmGAICHU_MITU.Enabled = False
            Case RunMode.FULL
                ToolStripButton4.Enabled = True
                ToolBtnNippou.Enabled = True
                tsmGAICHU_MITU.Enabled = True
            Case RunMode.TEST
                ToolStripButton4.Enabled = True
                ToolBtnNippou.Enabled = True
                tsmGAICHU_MITU.Enabled = True
                ToolStripButton2.Enabled = False
                tsbRefresh.Enabled = False
                toolBtnData.Enabled = False
                ToolBtnIchiran.Enabled = False
            Case Else
                ToolStripButton4.Enabled = True
                ToolBtnNippou.Enabled = True
                tsmGAICHU_MITU.Enabled = True
        End Select
        ' The timer drives Timer1_Tick, which keeps the clock text in tsTIME current.
        Timer1.Enabled = True
        Timer1.Start()
        Me.ToolStrip.Focus()
        toolBtnKenmei.Select()
        ' The information child opens before the wait dialog and the table loads.
        Dim frm As Form = New frmInfomation
        ShowNewForm(Me, frm)

        Dim dialog As New Waitdialog
        ' The loads run one after another inside one Try. If one throws, the later tables are
        ' not reassigned and keep whatever they held before. The error is shown and logged, and
        ' startup still goes on.
        Try
            ' The queries run on the UI thread, so no paint messages are processed between them.
            ' The explicit Refresh calls redraw the wait dialog after Show and between loads.
            dialog.Show()
            dialog.Refresh()
            Dim cSQL As String = ""
            Dim jSQL As String = ""
            ' Every load here passes a statement that names the table right after SELECT, with no
            ' column list or FROM, together with the same empty jSQL string.
            cSQL = "SELECT SHAIN WHERE AUTONO>0 ORDER BY IID"
            _dtSHAIN = QueryDTData(cSQL, jSQL)
            dialog.Refresh()
            cSQL = "SELECT TSAKIM WHERE AUTONO>0 ORDER BY IID"
            _dtTSAKIM = QueryDTData(cSQL, jSQL)
            dialog.Refresh()
            ' The table name comes from the module-level _Master_DB. Only rows with ROOTNO '900'
            ' go into _dtRoumu.
            cSQL = "SELECT " & _Master_DB & " WHERE ROOTNO='900' ORDER BY IID"
            _dtRoumu = QueryDTData(cSQL, jSQL)
            dialog.Refresh()
            ' The table name comes from _Bunrui_DB. _dtBUNRUI takes every row with AUTONO>0, with
            ' no ORDER BY.
            cSQL = "SELECT " & _Bunrui_DB & " WHERE AUTONO>0"
            _dtBUNRUI = QueryDTData(cSQL, jSQL)
            '自社情報（印刷・出力で使う）
            _dtJISHA = QueryDTData("SELECT JISHAM WHERE IID='001'", jSQL)
        Catch ex As Exception
            PTS.ShowMsg(PtsClass.MsgType.FreeError, ex.ToString, "", "", "")
            PTS.SaveLog(ex.ToString)
        Finally
            ' Finally closes and disposes the wait dialog whether or not a load failed, so it is
            ' never left on screen.
            dialog.Close()
            dialog.Dispose()
        End Try

        ' Focus goes back to the toolbar button because the new child and the wait dialog may have
        ' taken it.
        toolBtnKenmei.Select()


    End Sub
    
    ''' <summary>
    ''' Master-maintenance items open as MDI children through ShowNewForm, with no project-selection
    ''' step.
    ''' </summary>
    Private Sub tmnShain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmnShain.Click
        Dim frm As Form = New frmShain
        ShowNewForm(Me, frm)
    End Sub

    Private Sub tmnTSAKIM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmnTSAKIM.Click
        Dim frm As Form = New FrmTsakiM
        ShowNewForm(Me, frm)
    End Sub

    Private Sub tmnJISHA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmnJISHA.Click
        Dim frm As Form = New frmJisha
        ShowNewForm(Me, frm)
    End Sub

    Private Sub toolBtnKenmei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolBtnKenmei.Click
        Dim frm As Form = New frmKenmei
        ShowNewForm(Me, frm)
    End Sub

    ''' <summary>
    ''' Now.ToString formats with the current culture, so the clock format follows the machine's
    ''' regional settings.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        tsTIME.Text = Now.ToString
    End Sub

    ''' <summary>
    ''' Hover feedback: lblBtn1 on MouseEnter and lblBtn2 on MouseLeave. The same image pair is used
    ''' for every toolbar button below.
    ''' </summary>
    Private Sub toolBtnKenmei_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolBtnKenmei.MouseEnter
        toolBtnKenmei.Image = My.Resources.Resource1.lblBtn1
    End Sub

    Private Sub toolBtnKenmei_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolBtnKenmei.MouseLeave
        toolBtnKenmei.Image = My.Resources.Resource1.lblBtn2
    End Sub

    Private Sub toolBtnMitumori_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolBtnMitumori.MouseEnter
        toolBtnMitumori.Image = My.Resources.Resource1.lblBtn1
    End Sub

    Private Sub toolBtnMitumori_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolBtnMitumori.MouseLeave
        toolBtnMitumori.Image = My.Resources.Resource1.lblBtn2
    End Sub

    ''' <summary>
    ''' Project-selection step. If _Kenmei_lock is True, the dialog is skipped and the current
    ''' project is used. Otherwise frmSelectKenmei runs modally and only Cancel aborts. _Kenmei_lock
    ''' is read again afterwards: if True, the lock button turns pink and _SagyoKenmei is shown in
    ''' the title; if False, the plain title is restored. For example, when the dialog returns OK
    ''' with the lock set, the title becomes "e-システム.net[" plus the project name plus "]".
    ''' </summary>
    Private Sub 表紙データ入力ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ttHYOUSHI.Click
        If _Kenmei_lock = True Then
        Else
            Dim dlg As New frmSelectKenmei
            Dim dlgResult As Windows.Forms.DialogResult = dlg.ShowDialog()
            dlg.Dispose()
            If dlgResult = Windows.Forms.DialogResult.Cancel Then Exit Sub
            If _Kenmei_lock = True Then
                tsBtnKLock.BackColor = Color.LightPink
                tsBtnKLock.Text = "件名ロック中"
                Me.Text = "e-システム.net[" & _SagyoKenmei & "]"
            Else
                Me.Text = "e-システム.net"
            End If
        End If
        Dim frm As frmHyoushi2 = New frmHyoushi2
        ShowNewForm(Me, frm)
    End Sub

    ''' <summary>
    ''' This handler is stricter than the others: any dialog result other than OK aborts, not just
    ''' Cancel, and frmKoujiKoumoku must also return OK before the estimate form opens.
    ''' </summary>
    Private Sub ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ttMITUMORI.Click

        If _Kenmei_lock = False Then
            Dim dlg As New frmSelectKenmei
            dlg.StartPosition = FormStartPosition.CenterParent
            '件名選択画面にてキャンセルなら中止＝対象件名なし
            Dim dlgResult As Windows.Forms.DialogResult = dlg.ShowDialog()
            dlg.Dispose()
            If dlgResult <> Windows.Forms.DialogResult.OK Then Exit Sub
            If _Kenmei_lock = True Then
                tsBtnKLock.BackColor = Color.LightPink
                tsBtnKLock.Text = "件名ロック中"
                Me.Text = "e-システム.net[" & _SagyoKenmei & "]"
            Else
                Me.Text = "e-システム.net"
            End If
        End If

        ' frmKoujiKoumoku runs modally only to collect dtKK. It is disposed on both paths.
        Dim frm As New frmKoujiKoumoku
        frm.StartPosition = FormStartPosition.CenterParent
        If frm.ShowDialog <> Windows.Forms.DialogResult.OK Then
            frm.Dispose()
            Exit Sub
        End If

        Dim work As frmMITUMORI2 = New frmMITUMORI2

        ' dtKK is read before frm.Dispose. The reference handed to frmMITUMORI2 is taken while the
        ' dialog object is still alive.
        work.dtKOUJIKOUMOKU = frm.dtKK
        frm.Dispose()
        ShowNewForm(Me, work)
    End Sub


    ''' <summary>
    ''' Refresh opens frmDownload as a modal dialog and disposes it once the dialog returns.
    ''' </summary>
    Private Sub tsbRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbRefresh.Click
        Dim frmDL As New frmDownload
        frmDL.ShowDialog()
        frmDL.Dispose()
    End Sub

    Private Sub tmnZAIRYOM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmnZAIRYOM.Click
        Dim frm As New frmAdd_OYA
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Same project-selection step as the cover-data item, followed by opening frmKakeritsu as a
    ''' child.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ttKAKERITSU.Click
        If _Kenmei_lock = False Then
            Dim dlg As New frmSelectKenmei
            Dim dlgResult As Windows.Forms.DialogResult = dlg.ShowDialog()
            dlg.Dispose()
            If dlgResult = Windows.Forms.DialogResult.Cancel Then Exit Sub

            If _Kenmei_lock = True Then
                tsBtnKLock.BackColor = Color.LightPink
                tsBtnKLock.Text = "件名ロック中"
                Me.Text = "e-システム.net[" & _SagyoKenmei & "]"
            Else
                Me.Text = "e-システム.net"
            End If
        End If

        Dim frm As frmKakeritsu = New frmKakeritsu
        ShowNewForm(Me, frm)
    End Sub

    ''' <summary>
    ''' Same project-selection step, followed by opening frmNIPPO as a child.
    ''' </summary>
    Private Sub ToolStripMenuItemNippouADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemNippouADD.Click
        If _Kenmei_lock = True Then
        Else
            Dim dlg As New frmSelectKenmei
            Dim dlgResult As Windows.Forms.DialogResult = dlg.ShowDialog()
            dlg.Dispose()
            If dlgResult = Windows.Forms.DialogResult.Cancel Then Exit Sub
            If _Kenmei_lock = True Then
                tsBtnKLock.BackColor = Color.LightPink
                tsBtnKLock.Text = "件名ロック中"
                Me.Text = "e-システム.net[" & _SagyoKenmei & "]"
            Else
                Me.Text = "e-システム.net"
            End If
        End If

        Dim frm As frmNIPPO = New frmNIPPO
        ShowNewForm(Me, frm)
    End Sub

    ''' <summary>
    ''' No project-selection step here, whatever the lock state: frmSHUKIN opens directly.
    ''' </summary>
    Private Sub ToolStripMenuItemNippouHOSEI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemNippouHOSEI.Click

        Dim frm As frmSHUKIN = New frmSHUKIN
        ShowNewForm(Me, frm)

    End Sub


    ''' <summary>
    ''' The lock button can only clear the lock. Once it is cleared, the next project-bound handler
    ''' shows frmSelectKenmei again. Nothing in this handler sets the lock to True, so clicking
    ''' while unlocked does nothing.
    ''' </summary>
    Private Sub tsBtnKLock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnKLock.Click
        If _Kenmei_lock = True Then
            _Kenmei_lock = False
            tsBtnKLock.BackColor = Color.LightGreen
            tsBtnKLock.Text = "件名ロック解除中"
            Me.Text = "e-システム.net"
        End If
    End Sub

    ''' <summary>
    ''' After the project-selection step, the form opens with Show instead of ShowNewForm, so this
    ''' handler assigns it no MDI parent.
    ''' </summary>
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        If _Kenmei_lock = False Then
            Dim dlg As New frmSelectKenmei
            Dim dlgResult As Windows.Forms.DialogResult = dlg.ShowDialog()
            dlg.Dispose()
            If dlgResult = Windows.Forms.DialogResult.Cancel Then Exit Sub
            If _Kenmei_lock = True Then
                tsBtnKLock.BackColor = Color.LightPink
                tsBtnKLock.Text = "件名ロック中"
                Me.Text = "e-システム.net[" & _SagyoKenmei & "]"
            Else
                Me.Text = "e-システム.net"
            End If
        End If

        Dim frm As frmGENKA_JIKKO = New frmGENKA_JIKKO
        frm.Show()
    End Sub

    ''' <summary>
    ''' Opens diaROUMU as a modal dialog and disposes it after it returns.
    ''' </summary>
    Private Sub RoumuToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RoumuToolStripMenuItem.Click
        Dim frm As New diaROUMU
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Same project-selection step, followed by opening frmGAICHU_NIPPO as a child.
    ''' </summary>
    Private Sub tsmGAICHU_NIPPO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmGAICHU_NIPPO.Click
        If _Kenmei_lock = True Then
        Else
            Dim dlg As New frmSelectKenmei
            Dim dlgResult As Windows.Forms.DialogResult = dlg.ShowDialog()
            dlg.Dispose()
            If dlgResult = Windows.Forms.DialogResult.Cancel Then Exit Sub
            If _Kenmei_lock = True Then
                tsBtnKLock.BackColor = Color.LightPink
                tsBtnKLock.Text = "件名ロック中"
                Me.Text = "e-システム.net[" & _SagyoKenmei & "]"
            Else
                Me.Text = "e-システム.net"
            End If
        End If

        Dim frm As frmGAICHU_NIPPO = New frmGAICHU_NIPPO
        ShowNewForm(Me, frm)
    End Sub

    ''' <summary>
    ''' Same project-selection step, followed by opening frmGAICHU_MITU as a child. In MITUMORI and
    ''' GENBA modes this item's enabled state comes from the load handler.
    ''' </summary>
    Private Sub tsmGAICHU_MITU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmGAICHU_MITU.Click
        If _Kenmei_lock = True Then
        Else
            Dim dlg As New frmSelectKenmei
            Dim dlgResult As Windows.Forms.DialogResult = dlg.ShowDialog()
            dlg.Dispose()
            If dlgResult = Windows.Forms.DialogResult.Cancel Then Exit Sub
            If _Kenmei_lock = True Then
                tsBtnKLock.BackColor = Color.LightPink
                tsBtnKLock.Text = "件名ロック中"
                Me.Text = "e-システム.net[" & _SagyoKenmei & "]"
            Else
                Me.Text = "e-システム.net"
            End If
        End If

        Dim frm As frmGAICHU_MITU = New frmGAICHU_MITU
        ShowNewForm(Me, frm)
    End Sub

    Private Sub ToolBtnNippou_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBtnNippou.MouseEnter
        ToolBtnNippou.Image = My.Resources.Resource1.lblBtn1
    End Sub

    Private Sub ToolBtnNippou_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBtnNippou.MouseLeave
        ToolBtnNippou.Image = My.Resources.Resource1.lblBtn2
    End Sub


    Private Sub ToolStripButton4_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.MouseEnter
        ToolStripButton4.Image = My.Resources.Resource1.lblBtn1
    End Sub

    Private Sub ToolStripButton4_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.MouseLeave
        ToolStripButton4.Image = My.Resources.Resource1.lblBtn2
    End Sub

    Private Sub ToolStripButton1_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.MouseEnter
        ToolStripButton1.Image = My.Resources.Resource1.lblBtn1
    End Sub

    Private Sub ToolStripButton1_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.MouseLeave
        ToolStripButton1.Image = My.Resources.Resource1.lblBtn2
    End Sub

    Private Sub ToolBtnShiharai_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBtnIchiran.MouseEnter
        ToolBtnIchiran.Image = My.Resources.Resource1.lblBtn1
    End Sub


    Private Sub ToolBtnShiharai_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBtnIchiran.MouseLeave
        ToolBtnIchiran.Image = My.Resources.Resource1.lblBtn2
    End Sub


    Private Sub toolBtnData_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolBtnData.MouseEnter
        toolBtnData.Image = My.Resources.Resource1.lblBtn1
    End Sub

    Private Sub toolBtnData_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolBtnData.MouseLeave
        toolBtnData.Image = My.Resources.Resource1.lblBtn2
    End Sub

    ''' <summary>
    ''' After the project-selection step, frmEXCEL opens with Show, not as an MDI child.
    ''' </summary>
    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If _Kenmei_lock = True Then
        Else
            Dim dlg As New frmSelectKenmei
            Dim dlgResult As Windows.Forms.DialogResult = dlg.ShowDialog()
            dlg.Dispose()
            If dlgResult = Windows.Forms.DialogResult.Cancel Then Exit Sub
            If _Kenmei_lock = True Then
                tsBtnKLock.BackColor = Color.LightPink
                tsBtnKLock.Text = "件名ロック中"
                Me.Text = "e-システム.net[" & _SagyoKenmei & "]"
            Else
                Me.Text = "e-システム.net"
            End If
        End If

        Dim frm As frmEXCEL = New frmEXCEL
        frm.Show()


    End Sub

    ''' <summary>
    ''' Same type dispatch as Cut. Undo acts on the focused TextBox or grid cell editor.
    ''' </summary>
    Private Sub UndoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UndoToolStripMenuItem.Click
        If ActiveMdiChild Is Nothing Then Exit Sub
        Dim CTL As Control = ActiveMdiChild.ActiveControl
        If CTL IsNot Nothing Then
            Dim tb As TextBox
            Dim dgtb As DataGridViewTextBoxEditingControl
            If CTL.GetType.Name.ToLower = "textbox" Then
                tb = CTL
                tb.Undo()
            ElseIf CTL.GetType.Name = "DataGridViewTextBoxEditingControl" Then
                dgtb = CTL
                dgtb.Undo()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The dialog receives _KanriSha as AdminData, with OpenMenu set to False. It is closed after
    ''' ShowDialog returns.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Dim dlg As New frmIPdialog
        dlg.AdminData = _KanriSha
        dlg.OpenMenu = False
        dlg.ShowDialog()
        dlg.Close()
    End Sub
    ''' <summary>
    ''' Shows the AboutBox1 default instance modally.
    ''' </summary>
    Private Sub VersionMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VersionMenuItem.Click
        AboutBox1.ShowDialog()
    End Sub

    ''' <summary>
    ''' frmIchiran runs modally. This button is disabled in TEST mode by the load handler.
    ''' </summary>
    Private Sub ToolBtnIchiran_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolBtnIchiran.Click
        Dim frm As New frmIchiran
        frm.ShowDialog()
        frm.Close()
    End Sub

    ''' <summary>
    ''' frmData runs modally. This button is also disabled in TEST mode.
    ''' </summary>
    Private Sub toolBtnData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolBtnData.Click
        Dim frm As New frmData
        frm.ShowDialog()
        frm.Close()
    End Sub

    ''' <summary>
    ''' Opens eDataWeb as a modal dialog and disposes it after it returns.
    ''' </summary>
    Private Sub DLToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DLToolStripMenuItem.Click
        Dim frm As New eDataWeb

        frm.ShowDialog()
        frm.Dispose()
    End Sub


    ''' <summary>
    ''' Opens eDataWebUP as a modal dialog and disposes it after it returns.
    ''' </summary>
    Private Sub ULToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ULToolStripMenuItem.Click
        Dim frm As New eDataWebUP

        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub tsm_MasterUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub


    ''' <summary>
    ''' Both import items share frmImport. isBUNRUI is True here and False in toolMenuZA_Click, and
    ''' it must be set before ShowDialog for the dialog to see it.
    ''' </summary>
    Private Sub toolMenuKK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolMenuKK.Click
        Dim frm As New frmImport
        frm.isBUNRUI = True
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub toolMenuZA_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolMenuZA.Click
        Dim frm As New frmImport
        frm.isBUNRUI = False
        frm.ShowDialog()
        frm.Dispose()
    End Sub
End Class
