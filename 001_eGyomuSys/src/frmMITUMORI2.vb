' Declares the fields, disposal and constructor of a Windows Forms form. Its controls are declared
' WithEvents so that Handles clauses in the partial class can attach to them. Private DataTables,
' flags, counters and running totals hold the form's working state between event handlers. Inline
' field initializers run before the constructor body, so every default here is already set when
' InitializeComponent runs.
Option Strict On
Imports System.Data.OleDb
Imports System.IO.StringReader
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices
Imports System.Drawing.Text
Imports System.Drawing.Printing
Imports ClassMitsumori
Imports ValreRen.PTSClass
Imports ClassJuchu
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMITUMORI2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when the form holds no designer components, which is why it is
        ' checked. disposing is False on the finalizer path, where managed objects must be left
        ' alone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on every path, so the form's own handle and child controls are
        ' released even when components is Nothing.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents lblTuikaTotal As System.Windows.Forms.Label
    Friend WithEvents lblRoumuTotal As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents rbROUMU As System.Windows.Forms.RadioButton
    Friend WithEvents rbFUKUGO As System.Windows.Forms.RadioButton
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents cmbBugakeHosei As System.Windows.Forms.ComboBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents lblSMode As System.Windows.Forms.Label
    Friend WithEvents rbNOT As System.Windows.Forms.RadioButton
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents cmbBesshi As System.Windows.Forms.ComboBox
    Friend WithEvents btnExpr As System.Windows.Forms.Button
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Each Boolean flag declared below starts False, unless it is given no initializer, in which
    ''' case it still defaults to False for a new form.
    ''' </summary>
    Private _DataUpdate As Boolean = False

    'COMBOBOXデータソース用
    Private _dtKOUJIKOUMOKU As New DataTable
    Private _dtMain As New DataTable
    Private _ColName() As String

    Private _KENMEIID As String = ""
    Private _KENMEIEDA As String = ""

    Private _IsInit As Boolean = False
    Private _IsOpen As Boolean
    Private _FUKUGO As Boolean = False
    Private _dtFUKUGO As New DataTable
    Private _dtTUIKA As New DataTable
    Private _dtROUMUHI As New DataTable

    ''' <summary>
    ''' These three mode settings start at MOTONE and S3 for each new form instance; they are not
    ''' shared between forms.
    ''' </summary>
    Private _hMode As HOJOMODE = HOJOMODE.MOTONE
    Private _SURYOKETA As MARUMEKETA = MARUMEKETA.S3
    Private _TANKAKETA As MARUMEKETA = MARUMEKETA.S3

    Private isD As Boolean = False
    Private JUNJO As New ArrayList
    Private _isFUKUGO_CAL As Boolean = False
    Private _ViewDT As New DataTable
    ''' <summary>
    ''' The path is fixed once, when the form is created, from the executable's directory, so a
    ''' later change of the current directory does not move it.
    ''' </summary>
    Private File_M_T As String = Application.StartupPath & "\MITSUT.txt"

    '現在の登録中の項目ID/子要素としての工事項目ID
    Private _KID As Integer
    Private _KGID_Back As String
    Private _KGID As String
    '複数行遷移定型見積（支社単位）
    Private _KoumokuName As String = ""

    '数量集計（子1,2）
    Private _IsShukei As Boolean
    Private _IsKEnd As Boolean
    Private _IsHEnd As Boolean

    Private _intK As Integer
    Private _intH As Integer

    Private _TotalTanka As Decimal
    Private _HTotalTanka As Decimal
    Private _ALLTotalTanka As Decimal

    Private _ViewDR() As DataRow

    Private _HViewDT As New DataTable
    Private _HViewDR() As DataRow
    '数量集計２用
    Private _MaxRowCnt As Integer = 24
    Private rowCnt As Integer = 0
    Private ItemCnt As Integer = 0
    Private MaxItemCnt As Integer = 0
    Private isStart As Boolean = False
    Private KN1 As Integer = 0
    Private KN2 As Integer = 0
    Private _prtMode As PrtMode
    '数量内訳書より変更があったかの処理追加
    Private isValueChg As Boolean = False

    Private _isCalOK As Boolean = False

    '品番検索の実装
    Private frmD As frmDG
    Private _isViewChg As Boolean = False

    ''' <summary>
    ''' The constructor does nothing beyond InitializeComponent, so any further setup has to happen
    ''' after construction.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
