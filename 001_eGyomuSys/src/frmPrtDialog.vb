' Holds the state of a Windows Forms form: DataTables, paths of text files in the application's
' startup folder, Excel interop object references, counters and flags. The constructor only runs
' InitializeComponent. Field initializers run in declaration order before the constructor body, so
' every table and path below exists once the form is created.
Imports Microsoft.Office.Interop

Partial Public Class frmPrtDialog
    Inherits System.Windows.Forms.Form

    Private _dtShosai As New DataTable
    Private _dtHOJO As New DataTable
    Private _dtHyoushi As New DataTable
    Private _dtKoujiKoumoku As New DataTable

    ''' <summary>
    ''' A class-level Dim in a class is Private, the same access as the fields declared with Private
    ''' above.
    ''' </summary>
    Dim _TeishutuSaki As String = ""
    Dim _KENMEIID As String = ""
    Dim _EDA As String = ""
    Dim _KENMEINAME As String = ""
    Dim _View_Mode As String = ""
    Private _hMode As pubModule.HOJOMODE
    Private _SURYOKETA As ValreRen.PTSClass.MARUMEKETA
    Private _TANKAKETA As ValreRen.PTSClass.MARUMEKETA
    Private _ShukeiView As SHUKEIVIEW
    ''' <summary>
    ''' This must stay above File_KAGAMI and File_HYOUSHI because initializers run in declaration
    ''' order. If it were moved below them, it would still be Nothing when they run, and each path
    ''' would become just "\KAGAMI.txt" or "\HYOUSHI.txt". The next three paths call StartupPath
    ''' directly and resolve to the same folder.
    ''' </summary>
    Dim AppPath As String = System.Windows.Forms.Application.StartupPath
    Dim File_KAGAMI As String = AppPath & "\KAGAMI.txt"
    Dim File_HYOUSHI As String = AppPath & "\HYOUSHI.txt"
    Dim File_KOUMOKU As String = System.Windows.Forms.Application.StartupPath & "\KOUMOKU.txt"
    Dim File_M_K As String = System.Windows.Forms.Application.StartupPath & "\MITSUK.txt"
    Dim File_M_T As String = System.Windows.Forms.Application.StartupPath & "\MITSUT.txt"

    Private _KID As Integer
    Private _KGID_Back As String
    Private _KGID As String
    Private _KoumokuName As String = ""
    Private _IsShukei As Boolean

    Private _IsKEnd As Boolean
    Private _IsHEnd As Boolean
    Private _intK As Integer
    Private _intH As Integer
    Private _TotalTanka As Decimal
    Private _HTotalTanka As Decimal

    Private _ViewDT As New DataTable
    Private _ViewDR() As DataRow
    Private _HViewDT As New DataTable
    Private _HViewDR() As DataRow

    Private _MaxRowCnt As Integer = 24
    Private _init_End As Boolean = False

    Private rowCnt As Integer = 0
    Private ItemCnt As Integer = 0
    Private MaxItemCnt As Integer = 0
    Private isStart As Boolean = False

    Private KN1 As Integer = 0

    Private KN2 As Integer = 0

    Private _prtMode As PrtMode

    '印刷データ
    Dim TotalTanka As Integer = 0
    Dim ExcelRC_File As String = System.Windows.Forms.Application.StartupPath & "\excel_KK.txt"
    Dim _dtRC As New DataTable

    ''' <summary>
    ''' These references nest from the Excel application down to its workbooks, a workbook, its
    ''' sheets, one worksheet and two ranges. Each one is a separate COM object held by the form.
    ''' </summary>
    Dim _ExcelApp As Excel.Application
    Dim _Books As Excel.Workbooks
    Dim _Book As Excel.Workbook
    Dim _Sheets As Excel.Sheets
    Dim _Sheet As Excel.Worksheet
    Dim _Range As Excel.Range
    Dim _Range2 As Excel.Range

    Dim _HDT As New DataTable
    Dim _KDT As New DataTable
    Dim _SDT As New DataTable

    Dim file_name As String
    Dim Logo_File As String
    Dim Logo_File2 As String

    Dim date_mitsumori As String
    Dim Kenmei As String
    Dim Teishutsu As String
    Dim AiteTanto As String
    Dim ID As String
    Dim Logo_flag As Boolean
    Dim Page_No As Integer
    Dim No_ID As Integer

    Dim Kenmei_Jusho As String
    Dim jisha As Jisha_joho
    Dim MITU As Mitu_joho

    Dim RowADD As Integer = 26
    Dim StartRow As Integer = 3
    Dim NowPage As Integer = 1

    Private _ForceGCWhenClosing As Boolean = True

    ''' <summary>
    ''' InitializeComponent creates the form's controls, so any statement added here that touches a
    ''' control must come after it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
