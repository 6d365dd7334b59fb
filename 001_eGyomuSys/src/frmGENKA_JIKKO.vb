' Declares the designer half of a Windows Forms form along with the fields it keeps for its whole
' lifetime: Excel interop handles, several DataTables, year-month strings, and counters for laying
' out printed rows. Dispose frees the designer component container before the base form's own
' cleanup. The constructor builds the controls through InitializeComponent.
Option Strict Off
Option Explicit On
Imports System.Math
Imports Microsoft.Office.Interop
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmGENKA_JIKKO
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the container throws.
        Try
            ' Components are freed only on explicit disposal (disposing True), and a Nothing
            ' container is skipped.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog

    ''' <summary>
    ''' Built from the startup folder when the instance is created; StartupPath has no trailing
    ''' backslash, so one is added.
    ''' </summary>
    Dim ExcelRC_File As String = Application.StartupPath & "\" & "excel_KK.txt"
    Private _dtRC As New DataTable

    ''' <summary>
    ''' Excel interop references are held as fields so that one workbook session can span several
    ''' method calls.
    ''' </summary>
    Dim _ExcelApp As Excel.Application
    Dim _Books As Excel.Workbooks
    Dim _Book As Excel.Workbook
    Dim _Sheets As Excel.Sheets
    Dim _Sheet As Excel.Worksheet
    Dim _Range As Excel.Range
    Dim _Range2 As Excel.Range

    Dim _KENMEIID As String = ""
    Dim _KENMEIEDA As String = ""
    Dim _dtMain As New DataTable
    Dim _dtKIJI As New DataTable
    Dim _dtNIPPO As New DataTable
    Dim _dtMITU As New DataTable
    Dim dtL As New DataTable
    Dim dtS As New DataTable
    Dim dtM As New DataTable
    Dim dtKK As New DataTable

    ''' <summary>
    ''' Start and end year-month start out empty; the bk pair holds the previous start and end.
    ''' </summary>
    Dim _SYM As String = "" '開始年月
    Dim _EYM As String = "" '終了年月
    Dim _bkSYM As String = "" '前回開始年月
    Dim _bkEYM As String = "" '前回終了年月
    Dim _ViewDT As New DataTable
    Dim File_M_T As String = Application.StartupPath & "\" & "GSHUKEI.txt"

    Dim _KID As Integer 'グリッドの位置
    Dim _KGID_Back As String '親項目コード
    Dim _KGID As String '親項目コード
    Dim _KoumokuName As String = ""
    Dim _IsShukei As Boolean
    Dim _IsKEnd As Boolean
    Dim _IsHEnd As Boolean
    Dim _intK As Integer '大項目内の項目印字ポインタ
    Dim _intH As Integer '項目内の補助科目印字ポインタ
    Dim _TotalTanka As Decimal
    Dim _HTotalTanka As Decimal
    Dim _ALLTotalTanka As Decimal
    Dim _ViewDR() As DataRow
    Dim _HViewDT As New DataTable
    Dim _HViewDR() As DataRow
    ''' <summary>
    ''' The row limit starts at 40, and the printed-line count starts at zero.
    ''' </summary>
    Dim _MaxRowCnt As Integer = 40
    Dim rowCnt As Integer = 0 '印字行数
    Dim ItemCnt As Integer = 0
    Dim MaxItemCnt As Integer = 0
    Dim isStart As Boolean = False
    Dim KN1 As Integer = 0
    Dim KN2 As Integer = 0
    Dim _prtMode As PrtMode
    Dim isKIJIADD As Boolean = False
    Dim isValueChg As Boolean = False

    '==========================================================================================
    '   クラス変数の定義
    '==========================================================================================

    ' //=== 変数宣言

    Private _ForceGCWhenClosing As Boolean = True                   ' フォームの終了時にGCを実行するか？ 

    ''' <summary>
    ''' InitializeComponent must run before any control on the form is used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
