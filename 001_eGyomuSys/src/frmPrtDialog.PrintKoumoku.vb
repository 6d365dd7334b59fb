' Prints one page of the itemized breakdown. Each PrintPage call reloads a layout table from
' File_KOUMOKU and draws its fixed lines, images and captions. It then prints up to _MaxRowCnt+1
' rows of _dtKoujiKoumoku, starting at the shared rowCnt field. rowCnt, KN1, KN2 and TotalTanka
' are form fields, so the cursor, the numbering and the running total carry across pages. The
' total line is drawn only on the page where the rows run out, and that page ends the job.
Imports System.Drawing
Imports System.Drawing.Printing

Partial Public Class frmPrtDialog
    Inherits System.Windows.Forms.Form

    '集計データ用メンバー



    Private Sub PrintDocument2_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage

        ' In test mode a sample is drawn first, and the normal page is still printed over it.
        If _Run_mode = RunMode.TEST Then
            samplePrt(e)
        End If

        Dim Sx As Integer
        Dim Sy As Integer
        Dim H As Integer
        Dim W As Integer
        Dim FS As Integer
        Dim FT As FontStyle
        Dim yoko As StringAlignment
        Dim tate As StringAlignment
        Dim MyTBL As DataTable
        Dim strMOJI As String
        Dim strFileName As String

        Dim H1 As Integer = 0

        strFileName = File_KOUMOKU

        ' A missing layout file shows an error and returns with HasMorePages left at its default
        ' False, so printing stops after this page.
        If Not System.IO.File.Exists(strFileName) Then
            PTS.ShowMsg(ValreRen.PTSClass.MsgType.FreeError, "印刷用項目内訳情報ファイルが見つかりません。", "印刷エラー", "", "")
            Exit Sub
        End If

        'システムファイルのロード
        MyTBL = New DataTable
        ' The layout is re-read on every page, so each page gets the same frame and headings.
        MyTBL = LoadFile(strFileName)

        'データの整合性
        If MyTBL.Rows.Count = 0 Then
            PTS.ShowMsg(ValreRen.PTSClass.MsgType.FreeError, "印刷用項目内訳情報ファイルががこわれています。", "印刷エラー", "", "")
            Exit Sub
        End If

        'データ設定
        For i As Integer = 0 To MyTBL.Rows.Count - 1

            ' Prefixing "0" turns an empty cell into "0" instead of a conversion error; "120"
            ' becomes "0120", that is 120.
            Sx = CInt(0 & MyTBL.Rows(i)("colX").ToString)
            Sy = CInt(0 & MyTBL.Rows(i)("colY").ToString)
            strMOJI = MyTBL.Rows(i)("colMOJI").ToString
            strMOJI = strMOJI.Replace("[KENMEIID]", "( " & _KENMEIID & "-" & _EDA & " )")

            ' An unmatched value leaves yoko as the previous row set it (Near on the first row,
            ' since Near is the enum's zero value).
            Select Case MyTBL.Rows(i)("colPX").ToString
                Case "Near"
                    yoko = StringAlignment.Near
                Case "Far"
                    yoko = StringAlignment.Far
                Case "Center"
                    yoko = StringAlignment.Center
            End Select


            Select Case MyTBL.Rows(i)("colPY").ToString
                Case "Near"
                    tate = StringAlignment.Near
                Case "Far"
                    tate = StringAlignment.Far
                Case "Center"
                    tate = StringAlignment.Center
            End Select

            W = CInt(0 & MyTBL.Rows(i)("colW").ToString)
            H = CInt(0 & MyTBL.Rows(i)("colH").ToString)
            FS = CInt(0 & MyTBL.Rows(i)("colFontSize").ToString)

            ' Style is reset for each row, so an unknown type falls back to Regular.
            FT = FontStyle.Regular
            Select Case MyTBL.Rows(i)("colType").ToString
                Case "通常"
                    FT = FontStyle.Regular
                Case "斜体"
                    FT = FontStyle.Italic
                Case "太字"
                    FT = FontStyle.Bold
                Case "斜体＋太字"
                    FT = FontStyle.Bold Or FontStyle.Italic
            End Select

            Select Case strMOJI

                ' For LINE rows, colW and colH hold the end point, not a size: X=10, Y=20, W=500,
                ' H=20 draws a horizontal line from (10,20) to (500,20).
                Case "LINE"
                    Using linePen As New Pen(Color.Black, 0.5)
                        e.Graphics.DrawLine(linePen, Sx, Sy, W, H)
                    End Using

                Case Else
                    ' Checking the length first keeps Substring(0,3) from throwing on strings
                    ' shorter than three characters.
                    If strMOJI.Length > 2 Then
                        If strMOJI.Substring(0, 3) = "IMG" AndAlso strMOJI.IndexOf("/"c) >= 0 Then
                            ' The image path is everything after the first slash, so "IMG/a.png"
                            ' loads "a.png"; Using releases the image after drawing.
                            Using img As Image = Image.FromFile(strMOJI.Substring(strMOJI.IndexOf("/"c) + 1))
                                e.Graphics.DrawImage(img, Sx, Sy, W, H)
                            End Using
                        Else
                            PrintString(e, strMOJI, tate, yoko, Sx, Sy, W, H, FS, FT, False, "ＭＳ Ｐ明朝")
                        End If
                    Else
                        PrintString(e, strMOJI, tate, yoko, Sx, Sy, W, H, FS, FT, False, "ＭＳ Ｐ明朝")
                    End If
            End Select

        Next i

        'メイン印刷処理
        Dim strNAMAE As String
        Dim strOYAID As String
        Dim strMODE As String
        Dim strTanka As String
        Dim KNo1 As String
        Dim KNo2 As String
        Dim strReturn As Boolean

        strReturn = False
        H1 = 0
        ' Another page is assumed; only running out of rows below clears this.
        e.HasMorePages = True

        ' The bound is inclusive, so each page takes up to _MaxRowCnt+1 rows, BETU rows included.
        For MaxI As Integer = 0 To _MaxRowCnt

            ' rowCnt points to the next unprinted row; once it is past the last row, this page is
            ' the final one and the total is printed below.
            If rowCnt > _dtKoujiKoumoku.Rows.Count - 1 Then
                rowCnt = MaxI
                strReturn = True
                e.HasMorePages = False
                Exit For
            End If

            strMODE = _dtKoujiKoumoku.Rows(rowCnt)("MODE").ToString
            strNAMAE = _dtKoujiKoumoku.Rows(rowCnt)("NAMAE").ToString

            strOYAID = _dtKoujiKoumoku.Rows(rowCnt)("OYAID").ToString
            strTanka = _dtKoujiKoumoku.Rows(rowCnt)("KINGAKU").ToString

            ' Rows without a parent are headings numbered by KN1; child rows are numbered by KN2,
            ' which restarts under each heading. Both counters also advance for BETU rows.
            If strOYAID = "" Then
                KN1 = KN1 + 1
                KN2 = 0

            Else
                KN2 = KN2 + 1
                strNAMAE = GetNo(KN2, CType("2", Integer)) & "." & strNAMAE

            End If

            If IsNumeric(strTanka) Then
                strTanka = PTS.CKanmaI(strTanka)
            Else
                ' Non-numeric amounts are printed and added as 0.
                strTanka = "0"  '0表示に対する対応 20120323
            End If

            KNo1 = ""

            KNo2 = ""
            
            ' BETU rows are consumed without printing, adding to the total or taking vertical
            ' space, but they still count against the page's row limit.
            If strMODE = "BETU" Then

                rowCnt = rowCnt + 1


            Else

                TotalTanka = TotalTanka + CInt(strTanka)

                If strOYAID = "" Then
                    ' Parent rows print their number at x 63 and their name at x 95; child names
                    ' start at x 112, indented, with their number already prefixed.
                    PrintString(e, GetNo(KN1, CType("1", Integer)), StringAlignment.Near, StringAlignment.Far, 63, 105 + H1, 28, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")


                    PrintString(e, KNo1 & strNAMAE & KNo2, StringAlignment.Near, StringAlignment.Near, 95, 105 + H1, 260, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")

                Else

                    PrintString(e, KNo1 & strNAMAE & KNo2, StringAlignment.Near, StringAlignment.Near, 112, 105 + H1, 260, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")

                End If

                ' Quantity, unit and amount appear only for positive amounts, so zero-amount rows
                ' show just a number and a name.
                If CInt(strTanka) > 0 Then
                    PrintString(e, "1.0", StringAlignment.Near, StringAlignment.Center, 560, 105 + H1, 90, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                    PrintString(e, "式", StringAlignment.Near, StringAlignment.Center, 650, 105 + H1, 90, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                    PrintString(e, strTanka & KNo2, StringAlignment.Near, StringAlignment.Far, 840, 105 + H1, 130, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                End If


                ' Rows are 25 apart starting at y 105, so the third printed row sits at y 155.
                H1 = H1 + 25


                rowCnt = rowCnt + 1

            End If
            

        Next MaxI

        If strReturn Then
            ' The total line is placed at a fixed y of 705, whatever the number of rows on the
            ' last page.
            H1 = 705
            PrintString(e, "合　　　　　計", StringAlignment.Center, StringAlignment.Center, 90, H1, 260, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
            PrintString(e, "1.0", StringAlignment.Center, StringAlignment.Center, 560, H1, 90, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
            PrintString(e, "式", StringAlignment.Center, StringAlignment.Center, 650, H1, 90, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
            PrintString(e, PTS.CKanmaI(CStr(TotalTanka)), StringAlignment.Center, StringAlignment.Far, 840, H1, 130, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")

        End If


    End Sub

    ''' <summary>
    ''' Resets the row cursor, counters and state flags when a PrintDocument3 job starts; rowCnt,
    ''' KN1 and KN2 are the same fields the page handler above advances.
    ''' </summary>
    Private Sub PrintDocument3_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument3.BeginPrint
        rowCnt = 0

        ItemCnt = 0
        MaxItemCnt = 0
        isStart = True
        _KID = 0
        _TotalTanka = 0
        _HTotalTanka = 0
        _KGID = ""
        _KGID_Back = ""
        _IsShukei = False
        _IsKEnd = True
        _IsHEnd = True
        _intK = 0
        _intH = 0
        KN1 = 0
        KN2 = 0

        _prtMode = PrtMode.START
    End Sub

End Class
