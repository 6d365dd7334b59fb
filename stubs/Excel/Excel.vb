' Microsoft Excel（ホストプログラム）の代わり（スタンドイン）です。Excel そのものではなく、COM も使いません。
' 001 が呼ぶ型とメンバーだけを持ちます。セルの値はメモリーに保持し、ブックは SaveAs のパスに
' 読めるテキスト（UTF-8）で書き出します：シートごとにシート名の行、続いて 1 行目から最後に値のある行まで
' 1 行ずつ、A 列からのセル値をタブ区切りで（セル内の改行は \n、タブは \t と書きます）。
' 書式のメンバー（Font、Interior、Borders、PageSetup、配置、結合、行の高さ・列の幅）は値を保持するだけです。
Imports System.Runtime.InteropServices

Public MustInherit Class _Application
    Friend Active As Workbook
    Friend Clipboard As Range

    Public Sub New()
        Workbooks = New Workbooks(Me)
    End Sub

    Public Property Visible As Boolean
    Public Property DisplayAlerts As Boolean = True
    Public ReadOnly Property Workbooks As Workbooks

    Public ReadOnly Property Application As Application
        Get
            Return DirectCast(Me, Application)
        End Get
    End Property

    Public ReadOnly Property ActiveWorkbook As Workbook
        Get
            Return Active
        End Get
    End Property

    Public ReadOnly Property ActiveSheet As Object
        Get
            Return Active?.Active
        End Get
    End Property

    Public ReadOnly Property Worksheets As Sheets
        Get
            Return Active.Worksheets
        End Get
    End Property

    Public ReadOnly Property Cells As Range
        Get
            Return Active.Active.Cells
        End Get
    End Property

    Public ReadOnly Property Rows As Range
        Get
            Return Active.Active.Rows
        End Get
    End Property

    Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
        Get
            Return Active.Active.Range(Cell1, Cell2)
        End Get
    End Property

    Public ReadOnly Property Selection As Object
        Get
            Return Active.Active.Sel
        End Get
    End Property

    '保存していないブックは捨てる
    Public Sub Quit()
        For Each b In Workbooks.List.ToArray()
            b.Close(False)
        Next
    End Sub
End Class

Public Class Application
    Inherits _Application
End Class

Public Class ApplicationClass
    Inherits Application
End Class

Public Class Workbooks
    Friend ReadOnly App As _Application
    Friend ReadOnly List As New List(Of Workbook)

    Friend Sub New(app As _Application)
        Me.App = app
    End Sub

    '新しいブック（Sheet1～Sheet3）を作り、アクティブにする
    Public Function Add() As Workbook
        Dim b As New Workbook(App)
        List.Add(b)
        App.Active = b
        Return b
    End Function
End Class

Public Class Workbook
    Friend ReadOnly App As _Application
    Friend ReadOnly List As New List(Of Worksheet)
    Friend Active As Worksheet
    Friend LastNo As Integer
    Private _Path As String

    Friend Sub New(app As _Application)
        Me.App = app
        Sheets = New Sheets(Me)
        For i = 1 To 3
            Sheets.Add()
        Next
        Active = List(0)
    End Sub

    Public ReadOnly Property Sheets As Sheets

    Public ReadOnly Property Worksheets As Sheets
        Get
            Return Sheets
        End Get
    End Property

    Public ReadOnly Property Application As Application
        Get
            Return App.Application
        End Get
    End Property

    Public Sub SaveAs(Filename As Object)
        _Path = CStr(Filename)
        Save()
    End Sub

    Public Sub Save()
        Dim sb As New System.Text.StringBuilder
        For Each ws In List
            sb.AppendLine(ws.Name)
            ws.WriteTo(sb)
        Next
        ' This writes plain UTF-8 text in the layout described at the top of the file, not an
        ' Excel workbook, whatever extension the SaveAs path has.
        System.IO.File.WriteAllText(_Path, sb.ToString())
    End Sub

    'True なら SaveAs のパスに保存してから閉じる。False は変更を捨てる
    Public Sub Close(Optional SaveChanges As Object = Nothing)
        ' With SaveChanges omitted, the book closes unsaved without asking, unlike Excel, which
        ' asks about unsaved changes when alerts are shown. DisplayAlerts is never read here.
        If SaveChanges IsNot Nothing AndAlso CBool(SaveChanges) Then Save()
        App.Workbooks.List.Remove(Me)
        If App.Active Is Me Then App.Active = App.Workbooks.List.LastOrDefault()
    End Sub
End Class

Public Class Sheets
    Private ReadOnly Book As Workbook

    Friend Sub New(book As Workbook)
        Me.Book = book
    End Sub

    'シート名（大文字小文字は区別しない）または 1 から始まる番号
    Default Public ReadOnly Property Item(Index As Object) As Object
        Get
            ' A number outside 1 to Count throws ArgumentOutOfRangeException from the list here,
            ' where Excel throws a COMException, as this stub does for an unknown name.
            If Not TypeOf Index Is String Then Return Book.List(CInt(Index) - 1)
            For Each ws In Book.List
                If String.Equals(ws.Name, Index, StringComparison.OrdinalIgnoreCase) Then Return ws
            Next
            Throw New COMException("インデックスが有効範囲にありません。", &H8002000B)
        End Get
    End Property

    Public ReadOnly Property Count As Integer
        Get
            Return Book.List.Count
        End Get
    End Property

    'アクティブなシートの前に挿入し、アクティブにする
    Public Function Add() As Object
        Book.LastNo += 1
        Dim ws As New Worksheet(Book, "Sheet" & Book.LastNo)
        Book.List.Insert(If(Book.Active Is Nothing, Book.List.Count, Book.List.IndexOf(Book.Active)), ws)
        Book.Active = ws
        Return ws
    End Function
End Class

Public MustInherit Class _Worksheet
    Friend Const MaxRow As Integer = 1048576, MaxCol As Integer = 16384
    Friend ReadOnly Book As Workbook
    Friend ReadOnly Data As New Dictionary(Of (Integer, Integer), Object)
    Friend Sel As Range

    Friend Sub New(book As Workbook, name As String)
        Me.Book = book
        Me.Name = name
        Sel = New Range(Me, 1, 1, 1, 1)
    End Sub

    Public Property Name As String
    Public ReadOnly Property PageSetup As New PageSetup

    Public ReadOnly Property Cells As Range
        Get
            Return New Range(Me, 1, 1, MaxRow, MaxCol)
        End Get
    End Property

    Public ReadOnly Property Rows As Range
        Get
            Return New Range(Me, 1, 1, MaxRow, MaxCol, "R"c)
        End Get
    End Property

    Public ReadOnly Property Columns As Range
        Get
            Return New Range(Me, 1, 1, MaxRow, MaxCol, "C"c)
        End Get
    End Property

    'Cell1、Cell2 はアドレス（"A1"、"$B$1:$D$2"、"1:26"）か Range。2 つなら両方を囲む範囲
    Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
        Get
            Dim a As Range = If(TypeOf Cell1 Is Range, Cell1, Parse(CStr(Cell1)))
            If Cell2 Is Nothing OrElse TypeOf Cell2 Is System.Reflection.Missing Then Return a
            Dim b As Range = If(TypeOf Cell2 Is Range, Cell2, Parse(CStr(Cell2)))
            Return New Range(Me, Math.Min(a.R1, b.R1), Math.Min(a.C1, b.C1), Math.Max(a.R2, b.R2), Math.Max(a.C2, b.C2))
        End Get
    End Property

    Friend Function Parse(address As String) As Range
        Dim p = address.Replace("$", "").ToUpperInvariant().Split(":"c)
        Dim a = ParseCell(p(0)), b = ParseCell(p(p.Length - 1))
        Return New Range(Me, If(a.Item1 = 0, 1, a.Item1), If(a.Item2 = 0, 1, a.Item2),
                         If(b.Item1 = 0, MaxRow, b.Item1), If(b.Item2 = 0, MaxCol, b.Item2))
    End Function

    '"B12" → (12, 2)。行か列が無ければ 0
    Private Shared Function ParseCell(s As String) As (Integer, Integer)
        Dim col = 0, i = 0
        While i < s.Length AndAlso Char.IsLetter(s(i))
            col = col * 26 + AscW(s(i)) - 64
            i += 1
        End While
        Return (If(i < s.Length, CInt(s.Substring(i)), 0), col)
    End Function

    Public Sub [Select]()
        Book.Active = Me
        Book.App.Active = Book
    End Sub

    Public Sub Delete()
        If Book.List.Count = 1 Then Throw New COMException("ブックには少なくとも 1 枚のシートが必要です。")
        Dim i = Book.List.IndexOf(Me)
        Book.List.Remove(Me)
        If Book.Active Is Me Then Book.Active = Book.List(Math.Min(i, Book.List.Count - 1))
    End Sub

    'コピーした範囲のセル値を、選択範囲の左上を起点に貼り付ける
    Public Sub Paste()
        Dim src = Book.App.Clipboard
        If src Is Nothing Then Return
        Dim dr = Sel.R1 - src.R1, dc = Sel.C1 - src.C1
        Dim items = src.Sheet.Data.Where(Function(p) src.Contains(p.Key)).ToList()
        For Each k In Data.Keys.Where(Function(x) src.Contains((x.Item1 - dr, x.Item2 - dc))).ToList()
            Data.Remove(k)
        Next
        For Each p In items
            Data((p.Key.Item1 + dr, p.Key.Item2 + dc)) = p.Value
        Next
    End Sub

    Friend Sub WriteTo(sb As System.Text.StringBuilder)
        If Data.Count = 0 Then Return
        For r = 1 To Data.Keys.Max(Function(k) k.Item1)
            Dim row = r
            Dim last = Data.Keys.Where(Function(k) k.Item1 = row).Select(Function(k) k.Item2).DefaultIfEmpty(0).Max()
            sb.AppendLine(String.Join(vbTab, Enumerable.Range(1, last).Select(Function(c) CellText(row, c))))
        Next
    End Sub

    Private Function CellText(r As Integer, c As Integer) As String
        Dim v As Object = Nothing
        If Not Data.TryGetValue((r, c), v) Then Return ""
        Return Convert.ToString(v, Globalization.CultureInfo.InvariantCulture) _
            .Replace(vbCrLf, "\n").Replace(vbCr, "\n").Replace(vbLf, "\n").Replace(vbTab, "\t")
    End Function
End Class

Public Class Worksheet
    Inherits _Worksheet

    Friend Sub New(book As Workbook, name As String)
        MyBase.New(book, name)
    End Sub
End Class

Public Class Range
    Friend ReadOnly Sheet As _Worksheet
    Friend ReadOnly R1, C1, R2, C2 As Integer
    Private ReadOnly Kind As Char   'R：行の集まり（Rows）、C：列の集まり（Columns）

    Friend Sub New(sheet As _Worksheet, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer, Optional kind As Char = " "c)
        Me.Sheet = sheet
        Me.R1 = r1 : Me.C1 = c1 : Me.R2 = r2 : Me.C2 = c2 : Me.Kind = kind
    End Sub

    Friend Function Contains(k As (Integer, Integer)) As Boolean
        Return k.Item1 >= R1 AndAlso k.Item1 <= R2 AndAlso k.Item2 >= C1 AndAlso k.Item2 <= C2
    End Function

    'Cells(r, c)、Rows(n)、Rows("1:26")、Columns(n)。Type.Missing は省略と同じ
    Default Public ReadOnly Property Item(RowIndex As Object, Optional ColumnIndex As Object = Nothing) As Object
        Get
            If ColumnIndex IsNot Nothing AndAlso Not TypeOf ColumnIndex Is System.Reflection.Missing Then
                Dim r = R1 + CInt(RowIndex) - 1, c = C1 + CInt(ColumnIndex) - 1
                Return New Range(Sheet, r, c, r, c)
            End If
            If TypeOf RowIndex Is String Then Return Sheet.Parse(RowIndex)
            Dim i = CInt(RowIndex)
            If Kind = "R"c Then Return New Range(Sheet, R1 + i - 1, C1, R1 + i - 1, C2)
            If Kind = "C"c Then Return New Range(Sheet, R1, C1 + i - 1, R2, C1 + i - 1)
            Dim w = C2 - C1 + 1
            Return Item((i - 1) \ w + 1, (i - 1) Mod w + 1)
        End Get
    End Property

    '"$B$1"、複数セルは "$B$1:$D$2"
    Public ReadOnly Property Address As String
        Get
            ' Whole rows or columns, such as Cells or Rows, come out as "$A$1:$XFD$1048576" here,
            ' where Excel shortens them to forms like "$1:$1048576".
            Dim a = "$" & ColName(C1) & "$" & R1
            Return If(R1 = R2 AndAlso C1 = C2, a, a & ":$" & ColName(C2) & "$" & R2)
        End Get
    End Property

    Private Shared Function ColName(c As Integer) As String
        Dim s = ""
        While c > 0
            s = ChrW(65 + (c - 1) Mod 26) & s
            c = (c - 1) \ 26
        End While
        Return s
    End Function

    '読むと左上のセル、書くと範囲の全セル。Nothing はセルを空にする
    Public Property Value As Object
        Get
            ' Only the top-left cell is read, even for a multi-cell range, where Excel returns a
            ' two-dimensional array of all the values.
            Dim v As Object = Nothing
            Sheet.Data.TryGetValue((R1, C1), v)
            Return v
        End Get
        Set(v As Object)
            ' The same object goes into every cell, an array included, where Excel spreads an
            ' array's elements over the cells.
            For r = R1 To R2
                For c = C1 To C2
                    If v Is Nothing Then Sheet.Data.Remove((r, c)) Else Sheet.Data((r, c)) = v
                Next
            Next
        End Set
    End Property

    ''' <summary>
    ''' Font, Interior, Borders and the properties below belong to this Range object, and each
    ''' Cells, Range or Item call builds a new one, so unlike Excel a format set through one Range
    ''' is not seen through another for the same cells.
    ''' </summary>
    Public ReadOnly Property Font As New Font
    Public ReadOnly Property Interior As New Interior
    Public ReadOnly Property Borders As New Borders
    Public Property HorizontalAlignment As Object
    Public Property VerticalAlignment As Object
    Public Property WrapText As Object
    Public Property Orientation As Object
    Public Property AddIndent As Object
    Public Property IndentLevel As Object
    Public Property ShrinkToFit As Object
    Public Property ReadingOrder As Object
    Public Property MergeCells As Object
    Public Property NumberFormatLocal As Object
    Public Property RowHeight As Object
    Public Property ColumnWidth As Object

    '選択範囲にし、そのシートをアクティブにする
    Public Sub [Select]()
        Sheet.Sel = Me
        Sheet.Select()
    End Sub

    Public Sub Copy()
        ' Only this Range is remembered. Unlike Excel, nothing reaches the Windows clipboard, and
        ' Paste reads the source values when it runs.
        Sheet.Book.App.Clipboard = Me
    End Sub
End Class

Public Class PageSetup
    Public Property Orientation As XlPageOrientation
    Public Property PaperSize As XlPaperSize
    Public Property LeftMargin As Double
    Public Property RightMargin As Double
    Public Property TopMargin As Double
    Public Property BottomMargin As Double
    Public Property HeaderMargin As Double
    Public Property FooterMargin As Double
    Public Property CenterHorizontally As Boolean
End Class

Public Class Font
    Public Property Name As Object
    Public Property Size As Object
    Public Property Bold As Object
    Public Property Underline As Object
End Class

Public Class Interior
    Public Property ColorIndex As Object
    Public Property Pattern As Object
End Class

Public Class Borders
    Private ReadOnly List As New Dictionary(Of Integer, Border)

    Default Public ReadOnly Property Item(Index As Object) As Border
        Get
            Dim i = Convert.ToInt32(Index)
            If Not List.ContainsKey(i) Then List(i) = New Border
            Return List(i)
        End Get
    End Property
End Class

Public Class Border
    Public Property Weight As Object
    Public Property LineStyle As Object
End Class

'値は Excel の定数と同じ
Public Enum Constants
    xlSolid = 1
    xlSingle = 2
    xlBottom = -4107
    xlCenter = -4108
    xlDistributed = -4117
    xlLeft = -4131
    xlRight = -4152
    xlTop = -4160
    xlContext = -5002
End Enum

Public Enum XlHAlign
    xlHAlignCenter = -4108
    xlHAlignLeft = -4131
    xlHAlignRight = -4152
End Enum

Public Enum XlUnderlineStyle
    xlUnderlineStyleNone = -4142
    xlUnderlineStyleSingle = 2
End Enum

Public Enum XlPageOrientation
    xlLandscape = 2
End Enum

Public Enum XlPaperSize
    xlPaperA3 = 8
    xlPaperA4 = 9
End Enum

Public Enum XlOrientation
    xlDownward = -4170
End Enum

Public Enum XlBordersIndex
    xlEdgeLeft = 7
    xlEdgeTop = 8
    xlEdgeBottom = 9
    xlEdgeRight = 10
    xlInsideVertical = 11
    xlInsideHorizontal = 12
End Enum

Public Enum XlLineStyle
    xlContinuous = 1
    xlDash = -4115
    xlDouble = -4119
End Enum

Public Enum XlBorderWeight
    xlThin = 2
    xlMedium = -4138
    xlThick = 4
End Enum
