' Drives a hidden Excel instance through COM interop and fills the cover-list grid on this form.
' OpenExcel must run first: it creates the application, one new workbook and its active sheet,
' which Font_making, Draw_line, GetRange, Save and SaveAs then act on. CloseExcel ends the session
' by closing the workbook, quitting Excel and releasing every held COM reference. Separately,
' BindData turns _dtHYOSHI rows, joined to _dtTSAKIM for the recipient name, into a DataTable for
' DataGridView1. Clicking the grid's SEL button copies that row's HYOUSHINO into txtHNO.
Imports System.Windows.Forms
Imports ValreRen.PTSClass

Partial Public Class frmEXCEL
    Inherits System.Windows.Forms.Form

#Region "定数とプロパティ"

    ''' <summary>
    ''' Values match Excel's own XlBordersIndex constants, so a member can be passed straight to
    ''' Borders(...).
    ''' </summary>
    Enum XlBordersIndex
        xlDiagonalDown = 5
        xlDiagonalUp = 6
        xlEdgeBottom = 9
        xlEdgeLeft = 7
        xlEdgeRight = 10
        xlEdgeTop = 8
        xlInsideHorizontal = 12
        xlInsideVertical = 11
    End Enum

    ''' <summary>
    ''' Values match Excel's XlLineStyle constants; xlLineStyleNone (-4142) has the same value as
    ''' Excel's no-underline constant used as Font_making's default.
    ''' </summary>
    Enum XlLineStyle
        xlContinuous = 1
        xlDash = -4115
        xlDashDot = 4
        xlDashDotDot = 5
        xlDot = -4118
        xlDouble = -4119
        xlLineStyleNone = -4142
        xlSlantDashDot = 13
    End Enum
    Enum XlBorderWeight
        xlHairline = 1
        xlMedium = -4138
        xlThick = 4
        xlThin = 2
    End Enum
    Enum XlDirection
        xlDown = -4121
        xlToLeft = -4159
        xlToRight = -4161
        xlUp = -4162
    End Enum

#End Region

#Region "プロシージャ1"
    ''' <summary>
    ''' Writes Moji into the cell at row RY, column CX (1-based, so RY=2, CX=3 is C2) of the active
    ''' sheet, then sets font, size, bold, alignment and underline. intHorizon is passed to
    ''' HorizontalAlignment as a raw Excel constant. Only COMException is caught, and it is shown
    ''' with its error code in front of the text; other exceptions propagate.
    ''' </summary>
    Public Sub Font_making(ByVal Moji As String, ByVal Font_name As String, ByVal F_size As Integer, ByVal RY As Integer, _
ByVal CX As Integer, ByVal Bfont As Boolean, ByVal intHorizon As Integer, Optional ByVal intLine As _
Microsoft.Office.Interop.Excel.XlUnderlineStyle = -4142)
        Try
            With _ExcelApp
                .Cells(RY, CX).Value = Moji
                .Cells(RY, CX).Font.Name = Font_name
                .Cells(RY, CX).Font.Size = F_size
                .Cells(RY, CX).Font.Bold = Bfont
                .Cells(RY, CX).HorizontalAlignment = intHorizon
                .Cells(RY, CX).font.underline = intLine
            End With
        Catch ex As System.Runtime.InteropServices.COMException
            PTS.ShowMsg(MsgType.FreeError, ex.ErrorCode & ex.ToString, "", "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Range_select is an address string such as "A1:C3". The range is selected first because the
    ''' border is set through Selection, so the sheet's selection changes as a side effect. COM
    ''' errors are not caught here.
    ''' </summary>
    Public Sub Draw_line(ByVal Range_select As String, ByVal Cell_line As XlBordersIndex, _
ByVal Senshu As XlLineStyle, ByVal Futosa As XlBorderWeight)
        With _ExcelApp
            .Range(Range_select).Select()
            With .Selection.Borders(Cell_line)
                .Weight = Futosa
                .LineStyle = Senshu
            End With
        End With
    End Sub

    Private Structure Mitu_joho
        Dim KENMEIID As String
        Dim KENMEI As String
        Dim KENMEIJUSHO As String
        Dim KENMEIBIKOU As String
        Dim TSAKI As String
        Dim TSAKITANTO As String
        Dim NEBIKI As String
        Dim SHOKEI As String
        Dim MITUDATE As String
        Dim JISHATANTO As String
        Dim YUKOKIGEN As String
        Dim ZEIUSE As String
    End Structure

    Private Structure Jisha_joho
        Dim Name1 As String
        Dim tel As String
        Dim Daihyou As String
        Dim yuubin As String
        Dim address As String
        Dim Sonota1 As String
        Dim Sonota2 As String
        Dim ginkou As String
        Dim kouza As String
        Dim Tanto As String
    End Structure
#End Region

#Region "EXCELプロシージャー"

#Region "Excelプロパティー"

    ''' <summary>
    ''' Each intermediate COM object is kept in a field so CloseExcel can release it explicitly.
    ''' </summary>
    Dim _Books As Microsoft.Office.Interop.Excel.Workbooks

    Dim _Book As Microsoft.Office.Interop.Excel.Workbook

    Dim _Sheets As Microsoft.Office.Interop.Excel.Sheets

    Dim _Sheet As Microsoft.Office.Interop.Excel.Worksheet

    Dim _Range As Microsoft.Office.Interop.Excel.Range

    Dim _Range2 As Microsoft.Office.Interop.Excel.Range
#End Region

#Region "EXCELプロシージャー"
    ''' <summary>
    ''' Alerts are turned off so Close(False), Quit and SaveAs do not stop on Excel dialogs.
    ''' Workbooks and Sheets are stored rather than used inline so that every reference can be
    ''' released in CloseExcel.
    ''' </summary>
    Public Overridable Sub OpenExcel()
        _ExcelApp = New Microsoft.Office.Interop.Excel.ApplicationClass()
        _ExcelApp.Visible = False
        _ExcelApp.DisplayAlerts = False
        _Books = _ExcelApp.Workbooks
        _Book = _Books.Add()
        _Sheets = _Book.Sheets
        _Sheet = _ExcelApp.ActiveSheet
    End Sub

    ''' <summary>
    ''' Releases children before parents: ranges and sheets, then the workbook after Close(False)
    ''' discards unsaved changes, then the application after Quit. Close and Quit are wrapped so a
    ''' failure in either still lets the remaining releases run.
    ''' </summary>
    Public Overridable Sub CloseExcel()
        ReleaseCom(_Range)
        ReleaseCom(_Range2)
        ReleaseCom(_Sheet)
        ReleaseCom(_Sheets)
        Try
            _Book.Close(False)
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
        End Try
        ReleaseCom(_Book)
        ReleaseCom(_Books)
        Try
            _ExcelApp.Quit()
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
        End Try
        ReleaseCom(_ExcelApp)
        ' Collecting and waiting for finalizers clears any runtime wrappers not released
        ' explicitly, so the Excel process can exit.
        System.GC.Collect()
        System.GC.WaitForPendingFinalizers()

    End Sub

    ''' <summary>
    ''' ReleaseComObject returns the wrapper's remaining count; looping until it reaches zero fully
    ''' releases an object obtained more than once. A Nothing argument is ignored, and an exception
    ''' ends the loop.
    ''' </summary>
    Private Sub ReleaseCom(ByVal o As Object)
        Dim cnt As Integer = 0
        If o Is Nothing Then Exit Sub
        While True
            Try
                cnt = System.Runtime.InteropServices.Marshal.ReleaseComObject(o)
            Catch ex As Exception
                Debug.WriteLine(ex.ToString)
                Exit While
            Finally
            End Try
            If cnt <= 0 Then
                Exit While
            End If
        End While
        o = Nothing
    End Sub

    ''' <summary>
    ''' Builds a one-cell range from the same cell twice; GetRange(2, 3) is C2 on _Sheet.
    ''' </summary>
    Public Overridable Function GetRange(ByVal row As Integer, ByVal column As Integer) As Microsoft.Office.Interop.Excel.Range
        Return _Sheet.Range(_Sheet.Cells(row, column), _Sheet.Cells(row, column))
    End Function

    ''' <summary>
    ''' Rectangle between two corner cells; GetRange(1, 1, 3, 2) covers A1:B3.
    ''' </summary>
    Public Overridable Function GetRange(ByVal row As Integer, ByVal column As Integer, ByVal row2 As Integer, ByVal column2 As Integer) As Microsoft.Office.Interop.Excel.Range
        Return _Sheet.Range(_Sheet.Cells(row, column), _Sheet.Cells(row2, column2))
    End Function

    Public Overridable Sub Save()
        _Book.Save()
    End Sub

    Public Overridable Sub SaveAs(ByVal filePath As String)
        _Book.SaveAs(filePath)
    End Sub
#End Region
#End Region
#Region "表紙リスト"
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Defines seven grid columns in a 100-slot array, builds a DataTable with those column names,
    ''' and hands it to PTS.GridBind.
    ''' </summary>
    Private Sub BindData()
        Dim bt() As ColData
        Dim i As Integer = 0

        ReDim bt(99)
        bt(i).setProperty("HYOUSHINO", "表紙No", 70, ColData.TYPES.str, False, True, False)
        i += 1
        bt(i).setProperty("MDATE", "見積り日", 90, ColData.TYPES.str, False, True, False)
        i += 1
        bt(i).setProperty("TSAKI", "提出先", 140, ColData.TYPES.str, False, True, False)
        i += 1
        bt(i).setProperty("KINGAKU", "金額", 90, ColData.TYPES.str, False, True, False)
        i += 1
        bt(i).setProperty("NEBIKI", "値引き", 90, ColData.TYPES.str, False, True, False)
        i += 1
        bt(i).setProperty("TOTAL", "合計", 90, ColData.TYPES.str, False, True, False)
        i += 1
        bt(i).setProperty("AUTONO", "ｼｽﾃﾑID", 60, ColData.TYPES.str, False, True, False)
        i += 1

        ' After the seven increments i is 7, so the array is trimmed to indices 0 to 6.
        ReDim Preserve bt(i - 1)

        Try
            Dim dt As New DataTable
            Dim colstr(bt.Length - 1), colField(bt.Length - 1) As String
            'ヘッダーセット
            For i = 0 To bt.Length - 1
                ' Columns.Add with a name only creates String columns, so the integers stored
                ' below end up as text.
                dt.Columns.Add((bt(i).COLNAME))
                colstr(i) = bt(i).GetColText
                colField(i) = bt(i).COLNAME
            Next

            For i = 0 To _dtHYOSHI.Rows.Count - 1
                Dim dr As DataRow
                dr = dt.NewRow

                'データセット
                dr.Item("HYOUSHINO") = _dtHYOSHI.Rows(i).Item("HYOUSHINO").ToString()
                dr.Item("MDATE") = _dtHYOSHI.Rows(i).Item("MDATE").ToString()
                ' Finds the recipient whose IID equals this row's TSAKI. With no match, the TSAKI
                ' cell stays empty; with one, it reads "code:NAMAE".
                Dim dtT() As DataRow = _dtTSAKIM.Select("IID='" & _dtHYOSHI.Rows(i).Item("TSAKI").ToString() & "'")
                If (dtT.Length > 0) Then
                    dr.Item("TSAKI") = _dtHYOSHI.Rows(i).Item("TSAKI").ToString() + ":" + dtT(0).Item("NAMAE").ToString()
                End If
                Dim intKingaku, intNebiki As Integer
                ' A non-numeric KINGAKU or NEBIKI counts as 0.
                If IsNumeric(_dtHYOSHI.Rows(i).Item("KINGAKU").ToString()) Then
                    intKingaku = PTS.CKanmaI(_dtHYOSHI.Rows(i).Item("KINGAKU").ToString())
                Else
                    intKingaku = 0
                End If
                If IsNumeric(_dtHYOSHI.Rows(i).Item("NEBIKI").ToString()) Then
                    intNebiki = PTS.CKanmaI(_dtHYOSHI.Rows(i).Item("NEBIKI").ToString())
                Else
                    intNebiki = 0
                End If
                dr.Item("KINGAKU") = intKingaku
                dr.Item("NEBIKI") = intNebiki
                ' TOTAL is KINGAKU minus NEBIKI; for example 10000 and 500 give 9500, which is
                ' passed through PTS.CKanmaI before storing.
                dr.Item("TOTAL") = PTS.CKanmaI(CStr(intKingaku - intNebiki))
                dr.Item("AUTONO") = _dtHYOSHI.Rows(i).Item("AUTONO").ToString()
                dt.Rows.Add(dr)
            Next

            PTS.GridBind(dt, DataGridView1, colstr, True, True, colField, False, False, True)

        Catch ex As Exception
            PTS.SaveLog(ex.ToString)
            PTS.ShowMsg(MsgType.FreeError, ex.ToString, "表紙データ取得エラー", "", "")
        End Try
    End Sub


    ''' <summary>
    ''' Reacts only to clicks on button columns in data rows; RowIndex -1 is the header.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

        If (TypeOf DataGridView1.Columns(e.ColumnIndex) Is DataGridViewButtonColumn AndAlso _
            e.RowIndex <> -1) Then
            Dim strHNO, strMNO, strNO, strIID As String

            strHNO = "" : strMNO = "" : strNO = "" : strIID = ""
            Dim dt As New DataTable
            strHNO = DataGridView1.Rows(e.RowIndex).Cells("HYOUSHINO").Value

            Dim s As String = DataGridView1.Columns(e.ColumnIndex).Name
            ' Only the button column named SEL copies the clicked row's HYOUSHINO into txtHNO.
            If s = "SEL" Then
                txtHNO.Text = strHNO
            End If
        End If
    End Sub
#End Region
End Class
