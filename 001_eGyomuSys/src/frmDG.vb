' Shows estimate detail rows in the grid dgMITU and copies cell edits back into a DataTable that
' the caller supplies. The caller sets the properties (table, IDs, rounding digits, modes, owning
' frmMITUMORI2) and then calls CallRefresh, which fills the grid through
' pubModule.SetDG_MITUMORI_0506. Each edited cell is written to the matching DataTable row, and
' that row is flagged CHG = "1". The add button hands the whole table to the owning form. isOPEN
' follows the form's load and close events.
Imports System
Imports System.Data.OleDb
Imports Microsoft.Office
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic
Imports PTSC = ValreRen.PTSClass

Public Class frmDG

    Dim dtMain As New DataTable
    Dim _KID As String
    Dim _KENMEIEDA As String
    Dim _KENMEIID As String
    Dim _frmMain As frmMITUMORI2
    ''' <summary>
    ''' Set to True on Load and to False on FormClosing, so a caller can tell whether this window is
    ''' showing.
    ''' </summary>
    Dim _isOpen As Boolean
    Dim _AllView As Boolean
    Dim _sMode As eGyomuSys.pubModule.sMode
    Dim _hMode As eGyomuSys.pubModule.HOJOMODE

    Dim _SURYOKETA As PTSC.MARUMEKETA
    Dim _TANKAKETA As PTSC.MARUMEKETA

    ''' <summary>
    ''' This is the same table object that cell edits change and that btnADD passes to the owning
    ''' form.
    ''' </summary>
    Property DT As DataTable
        Get
            Return dtMain
        End Get
        Set(ByVal value As DataTable)
            dtMain = value
        End Set
    End Property

    Property KID As String
        Get
            Return _KID
        End Get
        Set(ByVal value As String)
            _KID = value
        End Set
    End Property

    Property KENMEIEDA As String
        Get
            Return _KENMEIEDA
        End Get
        Set(ByVal value As String)
            _KENMEIEDA = value
        End Set
    End Property

    Property KENMEIID As String
        Get
            Return _KENMEIID
        End Get
        Set(ByVal value As String)
            _KENMEIID = value
        End Set
    End Property

    Property frmMAIN As frmMITUMORI2
        Get
            Return _frmMain
        End Get
        Set(ByVal value As frmMITUMORI2)
            _frmMain = value
        End Set
    End Property

    Property isOPEN As Boolean
        Get
            Return _isOpen
        End Get
        Set(ByVal value As Boolean)
            _isOpen = value
        End Set
    End Property

    WriteOnly Property SURYOKETA As PTSC.MARUMEKETA
        Set(ByVal value As PTSC.MARUMEKETA)
            _SURYOKETA = value
        End Set
    End Property

    WriteOnly Property TANKAKETA As PTSC.MARUMEKETA
        Set(ByVal value As PTSC.MARUMEKETA)
            _TANKAKETA = value
        End Set
    End Property

    ''' <summary>
    ''' The Integer value is stored directly into an enum-typed field.
    ''' </summary>
    WriteOnly Property sMode As Integer
        Set(ByVal value As Integer)
            _sMode = value
        End Set
    End Property

    WriteOnly Property hMode As Integer
        Set(ByVal value As Integer)
            _hMode = value
        End Set
    End Property

    WriteOnly Property AllView As Boolean
        Set(ByVal value As Boolean)
            _AllView = value
        End Set
    End Property


    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmDG_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        _isOpen = False
    End Sub

    Private Sub frmDG_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        _isOpen = True
    End Sub

    ''' <summary>
    ''' Only the stored fields are passed on, so the properties must be set before this call or
    ''' empty values reach the grid setup.
    ''' </summary>
    Sub CallRefresh()
        pubModule.SetDG_MITUMORI_0506(_KENMEIID, _KENMEIEDA, dtMain, _KID, Me.dgMITU, Nothing, Nothing, _sMode, _hMode, _SURYOKETA, _TANKAKETA, , _AllView)
    End Sub

    ''' <summary>
    ''' Stops re-entry, because writing the CHG cell inside CellValueChanged raises that event
    ''' again.
    ''' </summary>
    Dim isValueChg As Boolean = True
    Private Sub btnADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnADD.Click
        ' Sends the whole table, edits included, to the owning form and then confirms with a
        ' message.
        _frmMain.GetDT(dtMain)
        eGyomuSys.pubModule.PTS.ShowMsg(6, "データを更新しました。", "見積り詳細データ更新", , )
    End Sub

    Private Sub dgMITU_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgMITU.CellValueChanged
        Dim ColName, rowNo As String
        If isValueChg = True Then
            ColName = ""
            rowNo = ""
            ColName = Me.dgMITU.Columns(e.ColumnIndex).Name()
            ' ROWNO is the key used to find the backing row, so edits to it are refused and
            ' nothing is copied.
            If ColName = "ROWNO" Then
                eGyomuSys.pubModule.PTS.ShowMsg(5, "行番号は編集できません。", "編集エラー", , )
                Exit Sub
            End If
            rowNo = Me.dgMITU.Rows(e.RowIndex).Cells("ROWNO").Value
            ' Single quotes are doubled so a value such as a'b becomes a''b inside the filter
            ' literal; the first matching row receives the edit.
            Dim dr() As DataRow = dtMain.Select("KID='" & Replace(_KID, "'", "''") & "' AND " & "ROWNO='" & Replace(rowNo, "'", "''") & "'")
            dr(0).BeginEdit()
            dr(0).Item(ColName) = Me.dgMITU.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            dr(0).Item("CHG") = "1"
            dr(0).EndEdit()
        End If
        ' With the flag off, the nested event from this write skips the copy block.
        isValueChg = False
        Me.dgMITU.Rows(e.RowIndex).Cells("CHG").Value = "1"
        isValueChg = True

    End Sub

    Private Sub dgMITU_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgMITU.CellContentClick

    End Sub
End Class
