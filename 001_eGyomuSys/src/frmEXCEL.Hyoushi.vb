' Builds a landscape A4 cover sheet on the active Excel worksheet. hyoushi first reads the 'H1'
' rows of _dtRC to size rows and columns, then sets page setup. It then formats ranges with
' FormatRange, writes company and estimate fields with Font_making, and draws borders with
' Draw_line. It needs _ExcelApp to have an active sheet and jisha and MITU to be filled
' beforehand.
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices.Marshal
Partial Public Class frmEXCEL
    Inherits System.Windows.Forms.Form



    Private Sub hyoushi()
        ' CAL collects row heights and W_CAL column widths, each with 101 slots filled in the
        ' order Select returns the rows; unfilled slots stay zero.
        Dim CAL(100) As Integer, W_CAL(100) As Integer
        Dim dr() As DataRow
        Dim i As Integer

        dr = _dtRC.Select("MODE='H1'")
        Dim i2 As Integer = 0
        Dim w_i As Integer = 0
        ' A row whose RC is "R" goes to CAL and any other RC goes to W_CAL. Text in CAL that is
        ' not an integer makes CType throw, and a 102nd entry of one kind raises an index error.
        For i = 0 To dr.Length - 1
            If dr(i)("RC").ToString = "R" Then
                CAL(i2) = CType(dr(i)("CAL").ToString, Integer)
                i2 = i2 + 1
            Else
                W_CAL(w_i) = CType(dr(i)("CAL").ToString, Integer)
                w_i = w_i + 1
            End If
        Next i
        With _ExcelApp
            Dim ws As Excel.Worksheet = .ActiveSheet
            With ws.PageSetup
                .Orientation = Excel.XlPageOrientation.xlLandscape
                .PaperSize = Excel.XlPaperSize.xlPaperA4
                .LeftMargin = 20
                .RightMargin = 1
                .TopMargin = 20
                .BottomMargin = 1
                .HeaderMargin = 1
                .FooterMargin = 1
                '中央寄せでプリントする
                .CenterHorizontally = True
            End With
            ' The loop stops at the first zero height, so widths are applied only for indices that
            ' also have a height. For example, 3 "R" rows and 5 width rows size just rows 1–3 and
            ' columns 1–3. Slot i maps to row and column i+1.
            For i = 0 To 99
                If CAL(i) = 0 Then
                    Exit For
                End If
                ws.Rows(i + 1).Rowheight = CAL(i)
                ' A zero width means no width was read for this column, so the sheet's existing
                ' width is kept.
                If W_CAL(i) > 0 Then
                    ws.Columns(i + 1).ColumnWidth = W_CAL(i)
                End If
            Next
            Dim MYRANGE As String


            ' Application.Cells refers to the active sheet, so these addresses match ws.
            MYRANGE = .Cells(4, 1).address & ":" & .Cells(4, 2).address
            FormatRange(MYRANGE, -4117, -4108)

            MYRANGE = .Cells(6, 3).address & ":" & .Cells(6, 5).address
            FormatRange(MYRANGE, -4117, -4107)

            MYRANGE = .Cells(12, 1).address & ":" & .Cells(13, 1).address
            FormatRange(MYRANGE, -4117, -4108)

            MYRANGE = .Cells(15, 1).address & ":" & .Cells(17, 5).address
            FormatRange(MYRANGE, -4131, -4107)

            MYRANGE = .Cells(21, 1).address & ":" & .Cells(21, 7).address
            FormatRange(MYRANGE, -4108, -4107)

            Call Font_making("御見積書", "ＭＳ Ｐ明朝", 28, 2, 2, True, -4117, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Call Font_making("殿", "ＭＳ Ｐ明朝", 18, 4, 3, True, -4108, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Call Font_making("工事名", "ＭＳ Ｐ明朝", 12, 12, 1, True, -4117, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            Call Font_making(jisha.Sonota1, "ＭＳ Ｐ明朝", 18, 9, 7, True, -4108, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Call Font_making(jisha.Name1, "ＭＳ Ｐ明朝", 22, 11, 7, True, -4108, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Call Font_making(jisha.Daihyou, "ＭＳ Ｐ明朝", 14, 13, 7, True, -4108, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            ' ChrW(12288) is the full-width space that separates the postal code from the address.
            Call Font_making(jisha.yuubin & ChrW(12288) & jisha.address, "ＭＳ Ｐ明朝", 10, 15, 7, True, -4108, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Call Font_making(jisha.tel, "ＭＳ Ｐ明朝", 12, 17, 7, True, -4108, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Call Font_making(jisha.Sonota2, "ＭＳ Ｐ明朝", 11, 21, 1, False, -4108, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            Call Font_making(MITU.KENMEI, "ＭＳ Ｐ明朝", 18, 15, 1, True, -4131, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            Call Font_making(MITU.MITUDATE, "ＭＳ Ｐ明朝", 12, 6, 3, True, -4108, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Call Font_making(MITU.TSAKI, "ＭＳ Ｐ明朝", 16, 4, 1, True, -4117, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            'タイトル項目
            MYRANGE = .Cells(4, 1).address & ":" & .Cells(4, 3).address

            'LineDraw
            '(罫線範囲、罫線位置、罫線の種類、罫線の太さ)

            Call Draw_line(MYRANGE, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)

            ' This is a single-cell address with no colon, so only A12 gets the border.
            MYRANGE = .Cells(12, 1).address

            Call Draw_line(MYRANGE, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)

            MYRANGE = .Cells(17, 1).address & ":" & .Cells(17, 5).address

            Call Draw_line(MYRANGE, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)

            MYRANGE = .Cells(19, 1).address & ":" & .Cells(19, 7).address

            ' This row uses a thicker border weight across seven columns.
            Call Draw_line(MYRANGE, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlThick)

            ' Selecting A1 leaves the cursor at the top-left corner of the finished sheet.
            .Cells(1, 1).Select()

        End With
    End Sub


End Class
