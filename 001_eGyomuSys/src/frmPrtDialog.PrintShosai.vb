' Prints one page of an item-by-item detail statement each time the PrintPage event fires. Each
' page first draws a fixed layout read from a template file, which can hold text, lines and
' images, and then fills numbered item rows from form-level tables. Row output is driven by a
' state machine in _prtMode (START, HEADER, DATA, FOOTER). Its position is kept in class fields:
' _KID for the current item, _intK and _intH for detail rows, and the running totals. When a page
' has used all its row slots, the handler returns with HasMorePages True, and the next event
' resumes exactly where it stopped. There are two layouts: a tabulated one that shows a second
' right-hand column from _HViewDT, and a calculation sheet with one column plus remarks. Nothing
' here resets _prtMode, _KID or the counters to their start values, so they must be prepared
' before the print job begins.
Option Strict Off
Option Explicit On
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports Microsoft.Office
Imports Microsoft.Office.Interop
Imports ValreRen

Partial Public Class frmPrtDialog
	Inherits System.Windows.Forms.Form
#Region "印刷"
	''' <summary>
	''' Runs once per printed page. HasMorePages is set False only after the last item's footer, or
	''' when there are no items. On a template error the handler exits before setting it, so it
	''' keeps the PrintPageEventArgs default of False and the job stops.
	''' </summary>
	Private Sub PrintDocument3_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument3.PrintPage

        ' In test mode the sample is drawn first, and the normal page is still printed on the same
        ' page afterwards.
        If _Run_mode = RunMode.TEST Then
            Call samplePrt(e)
        End If

        Dim Setsubi As String

        Const fn As String = "Private Sub PrintDocument3_PrintPage"

        Dim Wx As Integer
        Wx = 0

        Dim Filecount As Integer = 0
        Dim Rc As Integer
        Dim strFile As String = ""

        ' A checked rbBETSU picks the tabulated template and also forces the tabulated layout
        ' below. Otherwise the calculation-sheet template is used, and _ShukeiView keeps whatever
        ' value it already had.
        If rbBETSU.Checked Then
            strFile = File_M_K
            _ShukeiView = SHUKEIVIEW.ShukeiView
        Else
            strFile = File_M_T
        End If

        ' A missing template shows a message and ends printing before anything is drawn.
        If System.IO.File.Exists(strFile) = False Then
            PTS.ShowMsg(PTSClass.MsgType.FreeError, "印刷用詳細情報ファイルが見つかりません。", "印刷エラー", "", "")
            Exit Sub
        End If

        Dim dt_temp As New DataTable
        dt_temp = LoadFile(strFile)

        ' A template that loads with no rows is reported as a damaged file.
        If dt_temp.Rows.Count = 0 Then
            PTS.ShowMsg(PTSClass.MsgType.FreeError, "印刷用詳細情報ファイルががこわれています。", "印刷エラー", "", "")
            Exit Sub
        End If
        For Rc = 0 To dt_temp.Rows.Count - 1
            ' Prefixing "0" turns an empty cell into "0" and leaves digits unchanged. For example,
            ' "" gives 0, and "120" becomes "0120", which is 120.
            Dim X As Integer = CInt(0 & dt_temp.Rows(Rc).Item("colX").ToString)
            Dim Y As Integer = CInt(0 & dt_temp.Rows(Rc).Item("colY").ToString)
            Dim MOJI As String = dt_temp.Rows(Rc).Item("colMOJI").ToString
            ' The [KENMEIID] placeholder becomes the current id and branch. For example, id 1234
            ' with branch 2 prints "( 1234-2 )".
            MOJI = MOJI.Replace("[KENMEIID]", "( " & _KENMEIID & "-" & _EDA & " )")
            Dim strPX As String = dt_temp.Rows(Rc).Item("colPX").ToString '開始位置
            Dim PX As StringAlignment
            ' An empty or unknown value leaves PX at its default, StringAlignment.Near. PY below
            ' behaves the same way.
            Select Case strPX
                Case "Near" : PX = StringAlignment.Near
                Case "Far" : PX = StringAlignment.Far
                Case "Center" : PX = StringAlignment.Center
            End Select
            Dim strPY As String = dt_temp.Rows(Rc).Item("colPY").ToString '開始位置
            Dim PY As StringAlignment
            Select Case strPY
                Case "Near" : PY = StringAlignment.Near
                Case "Far" : PY = StringAlignment.Far
                Case "Center" : PY = StringAlignment.Center
            End Select

            Dim W As Integer = CInt(0 & dt_temp.Rows(Rc).Item("colW").ToString)
            Dim H As Integer = CInt(0 & dt_temp.Rows(Rc).Item("colH").ToString)
            Dim FontSize As Integer = CInt(0 & dt_temp.Rows(Rc).Item("colFontSize").ToString)
            Dim Style As FontStyle = FontStyle.Regular
            ' Type values not listed fall back to regular style.
            Select Case dt_temp.Rows(Rc).Item("colType").ToString
                Case "通常" : Style = FontStyle.Regular
                Case "斜体" : Style = FontStyle.Italic
                Case "太字" : Style = FontStyle.Bold
                Case "斜体＋太字" : Style = FontStyle.Bold Or FontStyle.Italic
            End Select


            ' Each template row is one of three kinds: the literal text LINE, text starting with
            ' IMG that contains a slash, or plain text.
            Select Case MOJI
                Case "LINE"
                    Using linePen As New Pen(Color.Black, 0.5)
                        ' For lines, W and H are the end point of the line, not a width and
                        ' height.
                        e.Graphics.DrawLine(linePen, X, Y, W, H) '印刷実行
                    End Using
                Case Else
                    ' Strings of two characters or fewer go straight to text, and this length
                    ' check also keeps Substring(0, 3) in range.
                    If MOJI.Length > 2 Then
                        ' An IMG entry without a slash is printed as ordinary text.
                        If MOJI.Substring(0, 3) = "IMG" AndAlso MOJI.IndexOf("/"c) >= 0 Then
                            ' The image path is the part after the first "/".
                            Using img As System.Drawing.Image = System.Drawing.Image.FromFile(MOJI.Substring(MOJI.IndexOf("/"c) + 1))
                                ' The image is stretched into the X, Y, W, H box and disposed
                                ' right after drawing, so the file is reopened on every page.
                                e.Graphics.DrawImage(img, X, Y, W, H)  '印刷実行
                            End Using
                        Else
                            PrintString(e, MOJI, PY, PX, X, Y, W, H, FontSize, Style, False, "ＭＳ Ｐ明朝") '印刷実行
                        End If
                    Else
                        PrintString(e, MOJI, PY, PX, X, Y, W, H, FontSize, Style, False, "ＭＳ Ｐ明朝") '印刷実行
                    End If
            End Select
        Next

        Dim Str As String = ""
        Setsubi = ""
        Dim SetY As Integer = 0
 
		' Assume more pages follow; only the end-of-items paths below clear this.
		e.HasMorePages = True

        ' Tabulated layout: left-column rows come from _ViewDR and right-column rows from
        ' _HViewDR, printed side by side in the same slots.
        If _ShukeiView = SHUKEIVIEW.ShukeiView Then  '表形式印刷

            ' Row slot KC is drawn at KC * 25 + 105. For example, slot 4 sits at 205.
            SetY = 105
            ' The loop offers _MaxRowCnt + 1 slots. Leaving it normally ends the page with
            ' HasMorePages True, and the next page continues from the saved _prtMode.
            For KC As Integer = 0 To _MaxRowCnt  '20141211 row

                Dim SetName As String = ""
                Dim SetKIKAKU As String = ""
                Dim SetTANI As String = ""
                Dim SetSURYO As String = ""
                Dim SetTANKA As String = ""

                Dim SetName_H As String = ""
                Dim SetKIKAKU_H As String = ""
                Dim SetSURYO_H As String = ""
                Dim SetTANKA_H As String = ""

                Wx = KC * 25 + SetY '20141210

                Select Case _prtMode
                    Case PrtMode.START

                        ' START uses no slot: decrementing KC makes the loop's Next return to the
                        ' same slot, so the first header is drawn there.
                        KC = KC - 1
                        _prtMode = PrtMode.HEADER

                    Case PrtMode.HEADER

                        SetName = ""
                        Setsubi = ""
                        ' With no items at all, the job ends on this page.
                        If _dtKoujiKoumoku.Rows.Count = 0 Then
                            e.HasMorePages = False
                            Exit Sub
                        End If


                        ' A non-empty OYAID marks a child item with a second-level number.
                        ' Otherwise the row is a top-level item, which advances KN1 and restarts
                        ' child numbering at zero.
                        If _dtKoujiKoumoku.Rows(_KID).Item("OYAID").ToString <> "" Then
                            Setsubi = _dtKoujiKoumoku.Rows(_KID).Item("NAMAE").ToString
                        Else
                            SetName = _dtKoujiKoumoku.Rows(_KID).Item("NAMAE").ToString
                        End If

                        If SetName <> "" Then
                            KN1 += 1
                            _KoumokuName = SetName
                            KN2 = 0
                        End If

                        If Setsubi <> "" Then
                            KN2 += 1
                            _KoumokuName = Setsubi
                            ' For example, the third child under an item has KN2 = 3, and its text
                            ' becomes GetNo(3, "2") & "." & its name.
                            Setsubi = GetNo(KN2, "2") & "." & Setsubi
                        End If

                        If SetName <> "" Then
                            ' The top-level number is drawn both at the left and at x 705, so both
                            ' halves of the table carry the same number.
                            PrintString(e, GetNo(KN1, "1") & ".", StringAlignment.Near, StringAlignment.Far, 65, Wx, 25, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                            PrintString(e, GetNo(KN1, "1") & ".", StringAlignment.Near, StringAlignment.Far, 705, Wx, 25, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                            PrintString(e, SetName, StringAlignment.Near, StringAlignment.Near, 95, Wx, 260, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")


                        Else
                            PrintString(e, Setsubi, StringAlignment.Near, StringAlignment.Near, 95, Wx, 300, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")

                        End If

                        If _dtKoujiKoumoku.Rows.Count = 0 Then Exit Select

                        _KGID = _dtKoujiKoumoku.Rows(_KID).Item("IID").ToString
                        ' An item's detail rows are the _ViewDT rows whose KID equals the item's
                        ' IID, sorted by VIEWNO. _intK indexes into this array across pages.
                        _ViewDR = _ViewDT.Select("KID='" & _KGID & "'", "VIEWNO")

                        PrintString(e, "別集計明細", StringAlignment.Near, StringAlignment.Near, 735, Wx, 260, 20, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                        ' _HViewDR is refreshed only when _HViewDT has data. While it is Nothing,
                        ' the right column is skipped.
                        If _HViewDT.Columns.Count > 0 AndAlso _HViewDT.Rows.Count > 0 Then
                            _HViewDR = _HViewDT.Select("KID='" & _KGID & "'")
                        End If
                        _KGID_Back = _KGID
                        ' Both end flags start False, and the footer waits until both columns are
                        ' exhausted.
                        _IsKEnd = False
                        _IsHEnd = False

                        _prtMode = PrtMode.DATA

                    ' Each DATA slot prints at most one left row and one right row, so an item
                    ' takes as many slots as its longer list.
                    Case PrtMode.DATA

                        If _intK <= _ViewDR.Length - 1 Then
                            SetName = _ViewDR(_intK).Item("NAMAE").ToString
                            SetKIKAKU = _ViewDR(_intK).Item("KIKAKU").ToString
                            SetTANI = _ViewDR(_intK).Item("TANI").ToString
                            ' Quantity and unit price are formatted by PTS.CKanmaDEC with the
                            ' digit counts _SURYOKETA and _TANKAKETA, rounding down. The row's
                            ' SURYOR and URINER values are passed along.
                            SetSURYO = PTS.CKanmaDEC(_ViewDR(_intK).Item("SURYO").ToString, _ViewDR(_intK).Item("SURYOR").ToString, _SURYOKETA, PTSClass.MARUME.DOWN)
                            SetTANKA = PTS.CKanmaDEC(_ViewDR(_intK).Item("VIEWTANKA").ToString, _ViewDR(_intK).Item("URINER").ToString, _TANKAKETA, PTSClass.MARUME.DOWN)

                            ' Name and KIKAKU are raised 5 units in 25-high boxes, giving room for
                            ' a second line.
                            PrintString(e, SetName, StringAlignment.Near, StringAlignment.Near, 95, Wx - 5, 150, 25, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                            PrintString(e, SetKIKAKU, StringAlignment.Near, StringAlignment.Near, 235, Wx - 5, 110, 25, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                            PrintString(e, PTS.CKanmaI(SetSURYO), StringAlignment.Center, StringAlignment.Far, 345, Wx, 53, 20, 10, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                            PrintString(e, SetTANI, StringAlignment.Center, StringAlignment.Center, 400, Wx, 50, 20, 10, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                            PrintString(e, PTS.CKanmaI(SetTANKA), StringAlignment.Center, StringAlignment.Far, 455, Wx, 63, 20, 10, FontStyle.Regular, False, "ＭＳ Ｐ明朝")

                            ' When both values are numeric, their product is printed as the amount
                            ' and added to _TotalTanka through CInt. Otherwise "-----" is printed
                            ' and nothing is added.
                            If IsNumeric(SetSURYO) And IsNumeric(SetTANKA) Then
                                PrintString(e, PTS.CKanmaI(CStr(CDec(PTS.CKanmaS(SetSURYO)) * CDec(PTS.CKanmaI(SetTANKA)))), StringAlignment.Center, StringAlignment.Far, 525, Wx, 93, 20, 10, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                                _TotalTanka += CInt(PTS.CKanmaI(CStr(CDec(PTS.CKanmaS(SetSURYO)) * CDec(PTS.CKanmaI(SetTANKA)))))
                            Else
                                PrintString(e, "-----", StringAlignment.Center, StringAlignment.Far, 525, Wx, 93, 20, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")

                            End If
                            _intK += 1
                        End If

                        ' The right column multiplies its raw SURYO and VIEWTANKA strings with
                        ' CDbl and sums the product into _HTotalTanka.
                        If _HViewDR IsNot Nothing AndAlso _intH <= _HViewDR.Length - 1 Then
                            SetName_H = _HViewDR(_intH).Item("NAMAE").ToString
                            SetSURYO_H = _HViewDR(_intH).Item("SURYO").ToString
                            SetTANKA_H = _HViewDR(_intH).Item("VIEWTANKA").ToString

                            PrintString(e, SetName_H, StringAlignment.Near, StringAlignment.Near, 735, Wx, 260, 20, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                            PrintString(e, PTS.CKanmaI(SetSURYO_H), StringAlignment.Center, StringAlignment.Far, 850, Wx, 58, 20, 10, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                            PrintString(e, PTS.CKanmaI(SetTANKA_H), StringAlignment.Center, StringAlignment.Far, 960, Wx, 58, 20, 10, FontStyle.Regular, False, "ＭＳ Ｐ明朝")

                            If IsNumeric(SetSURYO_H) And IsNumeric(SetTANKA_H) Then
                                PrintString(e, PTS.CKanmaI(CStr(CDbl(SetSURYO_H) * CDbl(SetTANKA_H))), StringAlignment.Center, StringAlignment.Far, 1020, Wx, 78, 20, 10, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                                _HTotalTanka += CDec(CDbl(SetSURYO_H) * CDbl(SetTANKA_H))

                            Else
                                PrintString(e, "-----", StringAlignment.Center, StringAlignment.Far, 1020, Wx, 78, 20, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                            End If

                            _intH += 1

                        End If

                        ' A missing _HViewDR counts as finished, so an item without right-hand
                        ' rows ends as soon as its left column does.
                        If _HViewDR Is Nothing OrElse _intH > _HViewDR.Length - 1 Then _IsHEnd = True
                        If _ViewDR Is Nothing OrElse _intK > _ViewDR.Length - 1 Then _IsKEnd = True

                        '明細終わり
                        If _IsKEnd And _IsHEnd Then _prtMode = PrtMode.FOOTER

                    Case PrtMode.FOOTER

                        ' The combined figure adds both columns. For example, 10000 on the left
                        ' and 2500 on the right give 12500 inside the parentheses.
                        PrintString(e, _KoumokuName & "の合計 集計費含む(" & PTS.CKanmaI(CStr(_TotalTanka + _HTotalTanka)) & ")", StringAlignment.Near, StringAlignment.Near, 95, Wx, 400, 20, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                        PrintString(e, "", StringAlignment.Near, StringAlignment.Near, 10, Wx, 260, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                        PrintString(e, "", StringAlignment.Near, StringAlignment.Center, 10, Wx, 90, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                        PrintString(e, "", StringAlignment.Near, StringAlignment.Center, 10, Wx, 90, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")

                        PrintString(e, PTS.CKanmaI(CStr(_TotalTanka)), StringAlignment.Near, StringAlignment.Far, 525, Wx, 93, 20, 10, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                        PrintString(e, _KoumokuName & "　集計費合計", StringAlignment.Near, StringAlignment.Near, 735, Wx, 260, 20, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                        PrintString(e, PTS.CKanmaI(CStr(_HTotalTanka)), StringAlignment.Near, StringAlignment.Far, 1020, Wx, 78, 20, 10, FontStyle.Regular, False, "ＭＳ Ｐ明朝")

                        ' Totals are per item and restart for the next one.
                        _TotalTanka = 0
                        _HTotalTanka = 0

                        ' Together with the loop's Next, this leaves one blank slot between the
                        ' footer and the next header.
                        KC += 1
                        _KID += 1
                        _intK = 0
                        _intH = 0

                        ' After the last item's footer, the print job ends.
                        If _KID > _dtKoujiKoumoku.Rows.Count - 1 Then
                            e.HasMorePages = False
                            Exit Sub
                        End If
                        _prtMode = PrtMode.HEADER

                End Select
            Next

        Else   '計算書式印刷

            Dim kno As Integer = 0
            SetY = 105

            ' The calculation sheet uses the same slot positions and the same state machine, with
            ' a single detail column.
            For KC As Integer = 0 To _MaxRowCnt
                Dim SetName As String = ""
                Dim SetKIKAKU As String = ""
                Dim SetTANI As String = ""
                Dim SetSURYO As String = ""
                Dim SetTANKA As String = ""
                Wx = KC * 25 + SetY '20141210

                Select Case _prtMode
                    Case PrtMode.START

                        KC = KC - 1
                        _prtMode = PrtMode.HEADER

                    Case PrtMode.HEADER

                        SetName = ""
                        Setsubi = ""

                        ' With no items, HEADER draws nothing and moves to DATA. DATA finds no
                        ' rows, and the footer then ends the job.
                        If _dtKoujiKoumoku.Rows.Count > 0 Then
                            _KGID = _dtKoujiKoumoku.Rows(_KID).Item("IID").ToString
                            _ViewDR = _ViewDT.Select("KID='" & _KGID & "'", "VIEWNO")

                            If _dtKoujiKoumoku.Rows(_KID).Item("OYAID").ToString <> "" Then
                                Setsubi = _dtKoujiKoumoku.Rows(_KID).Item("NAMAE").ToString
                            Else
                                SetName = _dtKoujiKoumoku.Rows(_KID).Item("NAMAE").ToString
                            End If

                            ' Items whose MODE is BETU print their bare name, with no number, and
                            ' leave KN1 and KN2 untouched.
                            Select Case _dtKoujiKoumoku.Rows(_KID).Item("MODE").ToString
                                Case "BETU"
                                    If SetName <> "" Then
                                        _KoumokuName = SetName
                                        PrintString(e, SetName, StringAlignment.Near, StringAlignment.Near, 95, Wx, 300, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")

                                    Else
                                        _KoumokuName = Setsubi
                                        PrintString(e, Setsubi, StringAlignment.Near, StringAlignment.Near, 95, Wx, 300, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")

                                    End If

                                Case Else

                                    If SetName <> "" Then
                                        KN1 += 1
                                        _KoumokuName = SetName
                                        KN2 = 0
                                    End If

                                    If Setsubi <> "" Then
                                        KN2 += 1
                                        _KoumokuName = Setsubi
                                        Setsubi = GetNo(KN2, "2") & "." & Setsubi
                                    End If

                                    If SetName <> "" Then
                                        PrintString(e, GetNo(KN1, "1") & ".", StringAlignment.Near, StringAlignment.Far, 65, Wx, 25, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                                        PrintString(e, SetName, StringAlignment.Near, StringAlignment.Near, 95, Wx, 300, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                                    Else
                                        PrintString(e, Setsubi, StringAlignment.Near, StringAlignment.Near, 95, Wx, 300, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                                    End If
                            End Select

                            _KGID_Back = _KGID
                            _IsKEnd = False
                            _IsHEnd = False
                            ' For an item with no detail rows, the header, the empty DATA pass and
                            ' the footer all share one slot. For example, a header at slot 3 is
                            ' followed by the next header at slot 5.
                            If _ViewDR.Length = 0 Then KC = KC - 1
                        End If


                        _prtMode = PrtMode.DATA

                    Case PrtMode.DATA
                        Dim fsChange As Integer = 0
                        Dim setFS As Integer = 9

                        Dim SetBIKOU As String = ""
                        Dim SetName2 As String = ""
                        Dim SetKIKAKU2 As String = ""
                        Dim SetSURYO2 As String = ""
                        Dim SetTANI2 As String = ""
                        Dim SetTANKA2 As String = ""

                        ' This is guarded because _ViewDR stays Nothing when there were no items
                        ' to select from.
                        If _ViewDR IsNot Nothing AndAlso _intK <= _ViewDR.Length - 1 Then
                            ' The marker "<>" in BIKOU, NAMAE and KIKAKU becomes a line break in
                            ' the printed cell.
                            SetBIKOU = _ViewDR(_intK).Item("BIKOU").ToString.Replace("<>", vbCrLf)
                            SetName2 = _ViewDR(_intK).Item("NAMAE").ToString.Replace("<>", vbCrLf)
                            SetKIKAKU2 = _ViewDR(_intK).Item("KIKAKU").ToString.Replace("<>", vbCrLf)
                            SetTANI2 = _ViewDR(_intK).Item("TANI").ToString
                            ' A fixed 1 is passed to CKanmaDEC here, where the tabulated layout
                            ' passes the row's SURYOR and URINER.
                            Dim setHUKUGen As Decimal = 1
                            Dim setHUKUTan As Decimal = 1

                            SetSURYO2 = PTS.CKanmaDEC(_ViewDR(_intK).Item("SURYO").ToString, setHUKUGen, _SURYOKETA, PTSClass.MARUME.DOWN)
                            SetTANKA2 = PTS.CKanmaDEC(_ViewDR(_intK).Item("VIEWTANKA").ToString, setHUKUTan, _TANKAKETA, PTSClass.MARUME.DOWN)

                            ' Names longer than 23 characters are raised 4 units so a wrapped
                            ' second line fits the 25-high box.
                            If SetName2.Length > 23 Then fsChange = -4
                            PrintString(e, SetName2, StringAlignment.Near, StringAlignment.Near, 92, Wx + fsChange, 252, 25, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")

                            fsChange = 0
                            ' KIKAKU over 40 characters is raised 4 units and printed at 8 pt;
                            ' over 20 it is only raised. For example, 30 characters stays at 9 pt,
                            ' 4 units higher.
                            If SetKIKAKU2.Length > 40 Then
                                fsChange = -4
                                setFS = 8
                            ElseIf SetKIKAKU2.Length > 20 Then
                                fsChange = -4
                            End If

                            PrintString(e, SetKIKAKU2, StringAlignment.Near, StringAlignment.Near, 342, Wx + fsChange, 230, 25, setFS, FontStyle.Regular, False, "ＭＳ Ｐ明朝")

                            PrintString(e, SetSURYO2, StringAlignment.Center, StringAlignment.Far, 562, Wx, 98, 20, 10, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                            PrintString(e, SetTANI2, StringAlignment.Center, StringAlignment.Center, 662, Wx, 80, 20, 10, FontStyle.Regular, False, "ＭＳ Ｐ明朝")

                            ' The unit price is printed only when HOJOMODE is "M", but the amount
                            ' column below is filled either way.
                            If _ViewDR(_intK).Item("HOJOMODE").ToString = "M" Then
                                PrintString(e, SetTANKA2, StringAlignment.Center, StringAlignment.Far, 742, Wx, 98, 20, 10, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                            End If

                            If IsNumeric(SetSURYO2) And IsNumeric(SetTANKA2) Then
                                ' The amount comes from CKanmaDEC applied to the formatted
                                ' quantity and price, using _TANKAKETA digits and rounding down.
                                ' The same value is printed and added to _TotalTanka.
                                PrintString(e, PTS.CKanmaDEC(SetSURYO2, SetTANKA2, _TANKAKETA, PTSClass.MARUME.DOWN) _
                                    , StringAlignment.Center, StringAlignment.Far, 842, Wx, 148, 20, 10, FontStyle.Regular, False, "ＭＳ Ｐ明朝")

                                _TotalTanka += CType(PTS.CKanmaDEC(SetSURYO2, SetTANKA2, _TANKAKETA, PTSClass.MARUME.DOWN), Decimal)

                            Else
                                PrintString(e, "-----", StringAlignment.Center, StringAlignment.Far, 842, Wx, 148, 20, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")

                            End If


                            fsChange = 0

                            ' BIKOU over 11 characters is raised 4 units so it can wrap inside the
                            ' 22-high box. It is always printed at 8 pt.
                            If SetBIKOU.Length > 22 Then
                                fsChange = -4
                                setFS = 8
                            ElseIf SetBIKOU.Length > 11 Then
                                fsChange = -4
                            End If

                            PrintString(e, SetBIKOU, StringAlignment.Center, StringAlignment.Near, 990, Wx + fsChange, 130, 22, 8, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                            _intK += 1

                        End If

                        If _ViewDR Is Nothing OrElse _intK > _ViewDR.Length - 1 Then
                            _IsKEnd = True
                        End If

                        '明細終わり
                        If _IsKEnd Then
                            ' An empty detail list gives its slot back here, so the footer reuses
                            ' the header's slot.
                            If _ViewDR Is Nothing Then
                            ElseIf _ViewDR.Length = 0 Then
                                KC = KC - 1

                            End If

                            _prtMode = PrtMode.FOOTER
                        End If


                    Case PrtMode.FOOTER
                        '項目合計
                        If _TotalTanka <> 0 Then
                            PrintString(e, _KoumokuName & "の合計", StringAlignment.Near, StringAlignment.Near, 95, Wx, 400, 20, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                            PrintString(e, "", StringAlignment.Near, StringAlignment.Near, 10, Wx, 260, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                            PrintString(e, "", StringAlignment.Near, StringAlignment.Center, 10, Wx, 90, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                            PrintString(e, "", StringAlignment.Near, StringAlignment.Center, 10, Wx, 90, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")

                            PrintString(e, PTS.CKanmaI(CStr(_TotalTanka)), StringAlignment.Near, StringAlignment.Far, 842, Wx, 148, 20, 10, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                        End If
                        _TotalTanka = 0
                        _HTotalTanka = 0

                        ' A blank slot before the next header is left only while slots remain. On
                        ' the last slot, the loop simply ends the page.
                        If KC < _MaxRowCnt Then
                            KC += 1
                        End If

                        _KID += 1
                        _intK = 0
                        _intH = 0

                        ' Once every item has had its footer, the job ends.
                        If _KID > _dtKoujiKoumoku.Rows.Count - 1 Then
                            e.HasMorePages = False
                            Exit Sub
                        End If


                        _prtMode = PrtMode.HEADER

                        ' When chkKoujiPage is checked, the page ends after each item's footer
                        ' with HasMorePages still True, so the next item starts at the top of a
                        ' new page.
                        If chkKoujiPage.Checked Then Exit For

                End Select
            Next

        End If

	End Sub
#End Region

#Region "excel"
#End Region
End Class
