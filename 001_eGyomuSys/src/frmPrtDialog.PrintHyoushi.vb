' Builds the table used for the detail preview from the on-screen options and runs up to three
' print previews, each with its own PrintDocument. The preview button first rebuilds _ViewDT and
' _HViewDT through SetViewDT. It then handles PrintDocument1, PrintDocument2 and PrintDocument3 in
' turn, each gated by its checkbox. PrintDocument1 draws its pages from a layout file, filling the
' text placeholders from row 0 of _dtHyoushi. BeginPrint resets the form-level counters before
' each run, and PrintPage then reads ItemCnt to decide which layout file the current page uses and
' whether another page follows.
Imports System.IO
Imports System.Drawing.Printing
Imports ValreRen

Partial Public Class frmPrtDialog
    Inherits System.Windows.Forms.Form


#Region "現場変更"

#End Region

    ''' <summary>
    ''' 明細の表示用データ（_ViewDT、_HViewDT）を画面の選択（単価の種類、集計方法）で作る。印刷プレビューとエクスポートが使う。
    ''' </summary>
    Private Sub SetViewDT()

        ' The results of an earlier preview are cleared first. If no summary option is checked,
        ' _ViewDT stays empty and the detail preview stops at its row check.
        _ViewDT.Clear()
        _HViewDT.Clear()

        Dim tmpDT As DataTable

        ' Select Case True takes the first checked radio button; if none of rbNormal, rbTeishutu
        ' or rbGenka is checked, _hMode keeps the value it had from an earlier call.
        Select Case True
            Case rbNormal.Checked
                _hMode = HOJOMODE.MOTONE
            Case rbTeishutu.Checked
                _hMode = HOJOMODE.URINE
            Case rbGenka.Checked
                _hMode = HOJOMODE.GENKA
        End Select

        tmpDT = New DataTable

        ' Each summary option passes its own _ShuKeiMode to GetShosaiDT and stores the matching
        ' SHUKEIVIEW in _ShukeiView; the fourth argument to retViewDT is True for the BETU and
        ' LAST options and False for MEISAI and NO.
        Select Case True

            Case rbBETSU.Checked
                '別にする
                tmpDT = retViewDT(_dtShosai, _dtKoujiKoumoku, _hMode, True, _SURYOKETA, _TANKAKETA, Nothing)
                _ViewDT = GetShosaiDT(tmpDT, _ShuKeiMode.BETU, _HViewDT)
                _ShukeiView = SHUKEIVIEW.ShukeiView
            Case rbLastKadd.Checked
                '工事最終行加算
                tmpDT = retViewDT(_dtShosai, _dtKoujiKoumoku, _hMode, True, _SURYOKETA, _TANKAKETA, Nothing)
                _ViewDT = GetShosaiDT(tmpDT, _ShuKeiMode.LAST, _HViewDT)
                _ShukeiView = SHUKEIVIEW.KoujiLastAdd
            Case rbMEISAI.Checked
                '工事内訳・明細算入
                tmpDT = retViewDT(_dtShosai, _dtKoujiKoumoku, _hMode, False, _SURYOKETA, _TANKAKETA, Nothing)
                _ViewDT = GetShosaiDT(tmpDT, _ShuKeiMode.MEISAI, _HViewDT)
                _ShukeiView = SHUKEIVIEW.ShosaiAdd
            Case rbNo.Checked
                '明細一覧
                tmpDT = retViewDT(_dtShosai, _dtKoujiKoumoku, _hMode, False, _SURYOKETA, _TANKAKETA, Nothing)
                _ViewDT = GetShosaiDT(tmpDT, _ShuKeiMode.NO, _HViewDT)
                _ShukeiView = SHUKEIVIEW.NotView
        End Select
    End Sub

    ''' <summary>
    ''' Runs up to three previews in fixed order. For each one the margins are zeroed, landscape is
    ''' set, the shared PrintDialog1 is opened on that document's printer settings, and the preview
    ''' opens only when the user presses OK.
    ''' </summary>
    Private Sub btnPreview_Click(sender As System.Object, e As System.EventArgs) Handles btnPreview.Click
        ' SetViewDT runs on every click so that _ViewDT matches the current options before its row
        ' count is checked further down.
        SetViewDT()

        If chkHYOSHI.Checked = True Then

            ' The PrintDocument1 preview is skipped without a message when _dtHyoushi is Nothing
            ' or empty, because its PrintPage handler reads row 0 unconditionally; OrElse keeps
            ' Rows from being touched on Nothing.
            If _dtHyoushi Is Nothing = True OrElse _dtHyoushi.Rows.Count = 0 Then
            Else

                PTS.ShowMsg(PTSClass.MsgType.FreeInfomation, "表紙を印刷プレビューします。", "印刷処理", "", "")

                '横向

                PrintDocument1.DefaultPageSettings.Margins.Bottom = 0
                PrintDocument1.DefaultPageSettings.Margins.Left = 0
                PrintDocument1.DefaultPageSettings.Margins.Right = 0
                PrintDocument1.DefaultPageSettings.Margins.Top = 0
                PrintDocument1.DefaultPageSettings.Landscape = True

                ' Landscape is set on the document's page settings and also on the printer
                ' settings' default page settings, because those printer settings are the ones
                ' handed to PrintDialog1.
                PrintDocument1.PrinterSettings.DefaultPageSettings.Landscape = True
                PrintDocument1.PrinterSettings.PrinterName = PrinterName_HYOUSHI
                ' PrintDialog1 serves all three documents: it receives this document's settings,
                ' and on OK the settings it returns are copied back before the preview is bound to
                ' the document.
                PrintDialog1.PrinterSettings = PrintDocument1.PrinterSettings
                If (PrintDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
                    PrintDocument1.PrinterSettings = PrintDialog1.PrinterSettings
                    Me.PrintPreviewDialog1.Document = PrintDocument1
                    Me.PrintPreviewDialog1.ShowDialog()
                End If

                ' Runs whether or not the dialog was accepted; on Cancel it passes the name set
                ' before the dialog opened.
                PTS.SetPARAM("PRINTER", "HYOUSHI", PrintDocument1.PrinterSettings.PrinterName, "")

            End If

        End If


        If Me.CHKKOUJI.Checked = True Then
            PTS.ShowMsg(PTSClass.MsgType.FreeInfomation, "工事項目を印刷プレビューします。", "印刷処理", "", "")


            '横向

            PrintDocument2.DefaultPageSettings.Margins.Bottom = 0
            PrintDocument2.DefaultPageSettings.Margins.Left = 0
            PrintDocument2.DefaultPageSettings.Margins.Right = 0
            PrintDocument2.DefaultPageSettings.Margins.Top = 0
            PrintDocument2.DefaultPageSettings.Landscape = True

            PrintDocument2.PrinterSettings.DefaultPageSettings.Landscape = True
            ' An empty PrinterName_KOUMOKU falls back to PrinterName_HYOUSHI, and the fallback
            ' value stays in the field for later clicks.
            If PrinterName_KOUMOKU = "" Then
                PrinterName_KOUMOKU = PrinterName_HYOUSHI
            End If
            PrintDocument2.PrinterSettings.PrinterName = PrinterName_KOUMOKU
            PrintDialog1.PrinterSettings = PrintDocument2.PrinterSettings
            If (PrintDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
                PrintDocument2.PrinterSettings = PrintDialog1.PrinterSettings
                Me.PrintPreviewDialog1.Document = PrintDocument2
                Me.PrintPreviewDialog1.ShowDialog()
            End If

            PTS.SetPARAM("PRINTER", "KOUMOKU", PrintDocument2.PrinterSettings.PrinterName, "")

        End If

        If Me.CHKSHOSAI.Checked = True Then

            ' Exit Sub here leaves the whole handler, but any PrintDocument1 and PrintDocument2
            ' previews from this click have already been shown by this point.
            If _ViewDT.Rows.Count = 0 Then
                PTS.ShowMsg(PTSClass.MsgType.FreeError, "見積り明細の入力がありません。", "印刷処理", "", "")
                Exit Sub
            End If

            PTS.ShowMsg(PTSClass.MsgType.FreeInfomation, "見積り明細を印刷プレビューします。", "印刷処理", "", "")


            '横向

            If PrinterName_SHOSAI = "" Then
                PrinterName_SHOSAI = PrinterName_HYOUSHI
            End If

            ' The printer falls back to PrinterName_HYOUSHI in the same way as PrintDocument2, and
            ' landscape is also set on PrintDialog1's page settings after they are assigned.
            PrintDocument3.PrinterSettings.PrinterName = PrinterName_SHOSAI

            PrintDocument3.DefaultPageSettings.Margins.Bottom = 0
            PrintDocument3.DefaultPageSettings.Margins.Left = 0
            PrintDocument3.DefaultPageSettings.Margins.Right = 0
            PrintDocument3.DefaultPageSettings.Margins.Top = 0
            PrintDocument3.DefaultPageSettings.Landscape = True

            PrintDocument3.PrinterSettings.DefaultPageSettings.Landscape = True
            PrintDialog1.PrinterSettings = PrintDocument3.PrinterSettings
            PrintDialog1.PrinterSettings.DefaultPageSettings.Landscape = True

            If (PrintDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
                PrintDocument3.PrinterSettings = PrintDialog1.PrinterSettings
                Me.PrintPreviewDialog1.Document = PrintDocument3
                Me.PrintPreviewDialog1.ShowDialog()
            End If

            PTS.SetPARAM("PRINTER", "SHOSAI", PrintDocument3.PrinterSettings.PrinterName, "")


        End If

    End Sub

    ''' <summary>
    ''' Resets the paging state before every print or preview run of PrintDocument1; ItemCnt = 0 is
    ''' what lets PrintPage treat the first page as the one that may use File_KAGAMI.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(sender As Object, e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint

        rowCnt = 0
        ItemCnt = 0
        MaxItemCnt = 0
        isStart = True

    End Sub

    ''' <summary>
    ''' Draws one page per call. Each row of the layout file gives a position, size, alignment, font
    ''' size, style and a text template, and the template's bracketed placeholders are replaced with
    ''' values from row 0 of _dtHyoushi. Unless the page is the first of a two-page run, the handler
    ''' then draws at fixed coordinates either the item list or a single summary line, then an
    ''' optional subtotal and discount block, and finally the total.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        Dim KENMEIID As String
        Dim EDA As String
        Dim KENMEINAME As String
        Dim KENMEIJUSHO As String
        Dim HYOUSHINO As String
        Dim MDATE As String
        Dim YUKOKIGEN As String
        Dim KBIKOU1 As String
        Dim KBIKOU2 As String
        Dim KOUKIS As String
        Dim KOUKIE As String
        Dim AITETANTO As String
        Dim TSAKI As String
        Dim IMG1 As String
        Dim IMG2 As String
        Dim NEBIKI As String
        Dim KINGAKU As String
        Dim TotalKingaku As String
        Dim SHAMEI As String
        Dim DAIHYO As String
        Dim YUBIN As String
        Dim JUSHO As String
        Dim TEL As String
        Dim FAX As String
        Dim MAIL As String
        Dim HP As String
        Dim BIKOU1 As String
        Dim BIKOU2 As String
        Dim ViewKOUMOKU As String
        Dim File As String

        Dim dt As DataTable
        Dim ix As Integer
        Dim x As Integer
        Dim y As Integer
        Dim MOJI As String
        Dim fontSIZE As Single
        Dim w As Integer
        Dim h As Integer

#Region "現場変更"

        Dim StartX As StringAlignment
        Dim StartY As StringAlignment
        Dim ZENKAKU As Boolean

#End Region

        Dim Textsts As System.Drawing.FontStyle

        ' In TEST mode samplePrt draws first, and the normal layout is still drawn on the same
        ' page because the Else branch is empty.
        If _Run_mode = RunMode.TEST Then
            samplePrt(e)
        Else

        End If

        ' Only row 0 is read; any further rows in _dtHyoushi are ignored.
        KENMEIID = _dtHyoushi.Rows(0)("KENMEIID").ToString
        EDA = _dtHyoushi.Rows(0)("EDA").ToString
        KENMEINAME = _dtHyoushi.Rows(0)("KENMEINAME").ToString
        KENMEIJUSHO = _dtHyoushi.Rows(0)("KENMEIJUSHO").ToString
        HYOUSHINO = _dtHyoushi.Rows(0)("HYOUSHINO").ToString
        MDATE = _dtHyoushi.Rows(0)("MDATE").ToString
        YUKOKIGEN = _dtHyoushi.Rows(0)("YUKOKGN").ToString
        KOUKIS = _dtHyoushi.Rows(0)("KOUKIS").ToString
        KOUKIE = _dtHyoushi.Rows(0)("KOUKIE").ToString
        KBIKOU1 = _dtHyoushi.Rows(0)("KBIKOU1").ToString
        KBIKOU2 = _dtHyoushi.Rows(0)("KBIKOU2").ToString
        AITETANTO = _dtHyoushi.Rows(0)("AITETANTO").ToString
        TSAKI = _dtHyoushi.Rows(0)("TSAKI").ToString

        IMG1 = _dtHyoushi.Rows(0)("IMG1").ToString
        IMG2 = _dtHyoushi.Rows(0)("IMG2").ToString

        NEBIKI = _dtHyoushi.Rows(0)("NEBIKI").ToString
        KINGAKU = _dtHyoushi.Rows(0)("KINGAKU").ToString
        TotalKingaku = _dtHyoushi.Rows(0)("TotalKingaku").ToString

        SHAMEI = _dtHyoushi.Rows(0)("SHAMEI").ToString
        DAIHYO = _dtHyoushi.Rows(0)("DAIHYO").ToString
        YUBIN = _dtHyoushi.Rows(0)("YUBIN").ToString
        JUSHO = _dtHyoushi.Rows(0)("JUSHO").ToString
        TEL = _dtHyoushi.Rows(0)("TEL").ToString
        FAX = _dtHyoushi.Rows(0)("FAX").ToString
        MAIL = _dtHyoushi.Rows(0)("MAIL").ToString
        HP = _dtHyoushi.Rows(0)("HP").ToString

        BIKOU1 = _dtHyoushi.Rows(0)("BIKOU1").ToString
        BIKOU2 = _dtHyoushi.Rows(0)("BIKOU2").ToString
        ViewKOUMOKU = _dtHyoushi.Rows(0)("ViewKOUMOKU").ToString

        File = ""

        Try
            ' ItemCnt is 0 only on the first page of a run, since BeginPrint resets it and Finally
            ' sets it to 1. With chkKAGAMI checked, the first page therefore uses File_KAGAMI and
            ' the next uses File_HYOUSHI; otherwise every page uses File_HYOUSHI.
            If ItemCnt = 0 And chkKAGAMI.Checked = True Then
                File = File_KAGAMI
            Else
                File = File_HYOUSHI
            End If

            ' Leaving here does not set HasMorePages, so the run ends after this page; Finally
            ' still sets ItemCnt.
            If IO.File.Exists(File) = False Then
                PTS.ShowMsg(PTSClass.MsgType.FreeError, "印刷用表紙情報ファイルが見つかりません。", "印刷エラー", "", "")
                Exit Sub
            End If

            dt = New DataTable
            dt = LoadFile(File)

            If dt.Rows.Count = 0 Then
                PTS.ShowMsg(PTSClass.MsgType.FreeError, "印刷用表紙情報ファイルががこわれています。", "印刷エラー", "", "")
                Exit Sub
            End If

            For ix = 0 To dt.Rows.Count - 1
                '座標設定

                x = CInt(0 & dt.Rows(ix)("colX").ToString)
                ' Prefixing "0" turns an empty cell into 0 instead of a conversion error, e.g.
                ' "120" becomes "0120" and converts to 120; a non-numeric cell still throws and
                ' ends in the Catch block.
                y = CInt(0 & dt.Rows(ix)("colY").ToString)

                'フォント
                MOJI = dt.Rows(ix)("colMOJI").ToString
                ' [KINGAKU] is filled from TotalKingaku, not from KINGAKU, and gets a backslash
                ' prefix.
                MOJI = MOJI.Replace("[TSAKI]", TSAKI)
                MOJI = MOJI.Replace("[TSAKITANTO]", AITETANTO)
                MOJI = MOJI.Replace("[KINGAKU]", "\" & TotalKingaku)
                MOJI = MOJI.Replace("[KENMEI]", KENMEINAME)
                MOJI = MOJI.Replace("[KJUSHO]", KENMEIJUSHO)
                MOJI = MOJI.Replace("[KBIKOU1]", KBIKOU1)
                MOJI = MOJI.Replace("[KBIKOU2]", KBIKOU2)
                MOJI = MOJI.Replace("[MITUDATE]", MDATE)
                MOJI = MOJI.Replace("[JISHAMEI]", SHAMEI)
                MOJI = MOJI.Replace("[JDAIHYO]", DAIHYO)
                ' [JYUBIN], [JTEL] and [JFAX] are replaced only when their value is non-empty;
                ' with an empty value the placeholder text stays in MOJI and is printed as it is.
                If YUBIN <> "" Then
                    MOJI = MOJI.Replace("[JYUBIN]", "〒" & YUBIN)
                End If
                MOJI = MOJI.Replace("[JJUSHO]", JUSHO)
                MOJI = MOJI.Replace("[JMAIL]", MAIL)
                MOJI = MOJI.Replace("[MKIGEN]", YUKOKIGEN)

                ' The [ZEI] note is chosen by chkSHOHIZEI, not by any field of _dtHyoushi.
                If chkSHOHIZEI.Checked = True Then
                    MOJI = MOJI.Replace("[ZEI]", "*消費税込みの価格になります。")
                Else
                    MOJI = MOJI.Replace("[ZEI]", "*上記金額には消費税は含まれておりません。")
                End If


                If TEL <> "" Then
                    MOJI = MOJI.Replace("[JTEL]", "TEL " & TEL)
                End If

                If FAX <> "" Then
                    MOJI = MOJI.Replace("[JFAX]", "FAX " & FAX)
                End If

                MOJI = MOJI.Replace("[JHP]", HP)

                ' Image placeholders become "IMG/" plus the file name, so the drawing step below
                ' recognises them by the IMG prefix and takes the path after the first slash; an
                ' empty name clears the placeholder.
                If IMG1 <> "" Then
                    MOJI = MOJI.Replace("[JIMG1]", "IMG/" & IMG1)
                Else
                    MOJI = MOJI.Replace("[JIMG1]", "")
                End If

                If IMG2 <> "" Then
                    MOJI = MOJI.Replace("[JIMG2]", "IMG/" & IMG2)
                Else
                    MOJI = MOJI.Replace("[JIMG2]", "")
                End If

                MOJI = MOJI.Replace("[JBIKOU1]", BIKOU1)
                MOJI = MOJI.Replace("[JBIKOU2]", BIKOU2)
                MOJI = MOJI.Replace("[KOUMOKU]", ViewKOUMOKU)

                ' [KENMEIID] uses the form fields _KENMEIID and _EDA, not the KENMEIID and EDA
                ' values read from _dtHyoushi; for example, 12 and 3 give "( 12-3 )".
                MOJI = MOJI.Replace("[KENMEIID]", "( " & _KENMEIID & "-" & _EDA & " )")


                '配置座標設定
                Select Case dt.Rows(ix)("colPX").ToString
                    ' An unrecognised colPX or colPY value leaves StartX or StartY as it was for
                    ' the previous layout row, or as Near, the enum default, on the first row.
                    Case "Near"
                        StartX = StringAlignment.Near
                    Case "Far"
                        StartX = StringAlignment.Far
                    Case "Center"
                        StartX = StringAlignment.Center
                End Select

                Select Case dt.Rows(ix)("colPY").ToString
                    Case "Near"
                        StartY = StringAlignment.Near
                    Case "Far"
                        StartY = StringAlignment.Far
                    Case "Center"
                        StartY = StringAlignment.Center
                End Select

                w = CInt(0 & dt.Rows(ix)("colW").ToString)
                h = CInt(0 & dt.Rows(ix)("colH").ToString)

                fontSIZE = CSng(0 & dt.Rows(ix)("colFontSize").ToString)

                ' Style is reset for each row; the fifth colType case keeps Regular and sets
                ' ZENKAKU, which is passed to PrintString as its Boolean argument.
                Textsts = FontStyle.Regular
                ZENKAKU = False
                Select Case dt.Rows(ix)("colType").ToString
                    Case "通常"
                        Textsts = FontStyle.Regular
                    Case "斜体"
                        Textsts = FontStyle.Italic
                    Case "太字"
                        Textsts = FontStyle.Bold
                    Case "斜体＋太字"
                        Textsts = (FontStyle.Italic Or FontStyle.Bold)
                    Case "均等割付"
                        ZENKAKU = True
                End Select

                ' A template that is exactly "LINE" draws from (x, y) to (w, h), so in such rows
                ' colW and colH are end coordinates rather than a size, and colFontSize is the pen
                ' width, with 0.5 used when it is 0 or less.
                Select Case MOJI
                    Case "LINE"
                        If fontSIZE <= 0 Then
                            fontSIZE = 0.5
                        End If
                        Using linePen As New Pen(System.Drawing.Color.Black, fontSIZE)
                            e.Graphics.DrawLine(linePen, x, y, w, h)     '線
                        End Using
                    Case Else

                        ' The length check keeps Substring(0, 3) in range; text of two characters
                        ' or fewer cannot start with IMG and goes straight to PrintString.
                        If MOJI.Length > 2 Then
                            If MOJI.Substring(0, 3) = "IMG" Then

                                ' The path is everything after the first slash, e.g. "IMG/a.png"
                                ' gives "a.png", resolved against the current directory; a missing
                                ' file draws nothing.
                                If IO.File.Exists(MOJI.Substring(MOJI.IndexOf("/"c) + 1)) Then
                                    Using sealImg As System.Drawing.Image = System.Drawing.Image.FromFile(MOJI.Substring(MOJI.IndexOf("/"c) + 1))
                                        e.Graphics.DrawImage(sealImg, x, y, w, h)    '印影
                                    End Using
                                End If

                            Else

                                If ZENKAKU = True Then
                                    ' CInt rounds the font size to even on halves, so 10.5 becomes
                                    ' 10 and 11.5 becomes 12.
                                    Call PrintString(e, MOJI, StartY, StartX, x, y, w, h, CInt(fontSIZE), Textsts, True, "ＭＳ Ｐ明朝")
                                Else
                                    Call PrintString(e, MOJI, StartY, StartX, x, y, w, h, CInt(fontSIZE), Textsts, False, "ＭＳ Ｐ明朝")
                                End If

                            End If
                        Else
                            If ZENKAKU = True Then
                                Call PrintString(e, MOJI, StartY, StartX, x, y, w, h, CInt(fontSIZE), Textsts, True, "ＭＳ Ｐ明朝")
                            Else
                                Call PrintString(e, MOJI, StartY, StartX, x, y, w, h, CInt(fontSIZE), Textsts, False, "ＭＳ Ｐ明朝")
                            End If
                        End If
                End Select

            Next

            ' The first page of a two-page run carries only the layout; HasMorePages = True makes
            ' the printing system call this handler again, and Finally has set ItemCnt to 1 by
            ' then.
            If ItemCnt = 0 And chkKAGAMI.Checked = True Then
                e.HasMorePages = True
                Exit Sub
            End If

            ' y2 is the vertical offset below y = 480 for each item line and grows by 25 per item.
            Dim y2 As Integer
            y2 = 0

            '工事項目の数が７つより多ければ「別紙内訳書通り」とする処理を行う。
            If _dtKoujiKoumoku.Select("OYAID=''").Length > 7 Then
                ' More than seven top-level items (those with an empty OYAID) replace the list
                ' with one fixed line, overriding any ViewKOUMOKU taken from _dtHyoushi.
                ViewKOUMOKU = "別紙内訳書通り"
            End If

            If ViewKOUMOKU = "" Then

                ' dtKKM holds one row per top-level item, and each child's KINGAKU is added to its
                ' parent's row; rows whose MODE is BETU are skipped whether they are parents or
                ' children.
                Dim dtKKM As DataTable
                dtKKM = New DataTable

                Dim drKKM As DataRow

                dtKKM.Columns.Add("IID")
                dtKKM.Columns.Add("NAMAE")
                dtKKM.Columns.Add("KINGAKU")

                For ix = 0 To _dtKoujiKoumoku.Rows.Count - 1
                    Dim cMode As String
                    Dim cOYAID As String
                    Dim cKAHEN As String
                    Dim cHOJOKINGAKU As String

                    cMode = _dtKoujiKoumoku.Rows(ix)("MODE").ToString

                    If cMode = "BETU" Then
                        '単独項目は無視する
                    Else
                        cOYAID = _dtKoujiKoumoku.Rows(ix)("OYAID").ToString
                        cKAHEN = _dtKoujiKoumoku.Rows(ix)("KINGAKU").ToString
                        cHOJOKINGAKU = _dtKoujiKoumoku.Rows(ix)("HOJOKINGAKU").ToString
                        Dim oKEY As String

                        Dim ag As Decimal
                        ag = Decimal.Zero

                        Dim drK() As DataRow

                        ' A non-numeric or empty KINGAKU counts as 0.
                        If IsNumeric(cKAHEN) = True Then
                            ag = CDec(cKAHEN)
                        End If

                        If cOYAID <> "" Then
                            oKEY = ""
                            oKEY = "IID='" & cOYAID & "'"
                            ' The parent is looked up by IID and drK(0) is read directly, so the
                            ' parent row must come earlier in _dtKoujiKoumoku and must not be in
                            ' BETU mode.
                            drK = dtKKM.Select(oKEY)

                            ' dtKKM's columns were added without a type and so hold strings; the
                            ' sum is rebuilt from text each time, e.g. "1000" plus 250 stores
                            ' 1250.
                            If IsNumeric(drK(0)("KINGAKU").ToString) = True Then
                                drK(0)("KINGAKU") = CDec(drK(0)("KINGAKU").ToString) + ag
                            Else
                                drK(0)("KINGAKU") = ag
                            End If

                        Else
                            drKKM = dtKKM.NewRow
                            drKKM("IID") = _dtKoujiKoumoku.Rows(ix)("IID").ToString
                            drKKM("NAMAE") = _dtKoujiKoumoku.Rows(ix)("NAMAE").ToString
                            drKKM("KINGAKU") = ag
                            dtKKM.Rows.Add(drKKM)
                        End If

                    End If

                Next

                For ix = 0 To dtKKM.Rows.Count - 1
                    Dim KN1 As String
                    Dim KN2 As String
                    Dim KN As Integer

                    KN1 = dtKKM.Rows(ix)("NAMAE").ToString
                    KN2 = dtKKM.Rows(ix)("KINGAKU").ToString

                    If IsNumeric(KN2) = True Then
                        ' CInt rounds the decimal sum to a whole number before "#,##0" formatting,
                        ' so 1234567.6 prints as 1,234,568.
                        KN = CInt(KN2)
                        KN2 = KN.ToString("#,##0")
                    Else

                        If KN2 = "" Then
                            KN2 = "0"
                        End If
                    End If

                    ' Each item line gets its number from GetNo and its name. The quantity "1.0",
                    ' the unit and the right-aligned amount at x = 840 follow only when the amount
                    ' is numeric.
                    PrintString(e, GetNo(ix + 1, "1"), StringAlignment.Near, StringAlignment.Center, 63, 480 + y2, 28, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                    PrintString(e, KN1, StringAlignment.Near, StringAlignment.Near, 92, 480 + y2, 260, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")

                    '単位
                    If IsNumeric(KN2) = True Then
                        ' IsNumeric accepts the comma-grouped text produced above, so a formatted
                        ' amount still passes this check.
                        PrintString(e, "1.0", StringAlignment.Near, StringAlignment.Center, 560, 480 + y2, 90, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                        PrintString(e, "式", StringAlignment.Near, StringAlignment.Center, 650, 480 + y2, 90, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                        PrintString(e, KN2, StringAlignment.Near, StringAlignment.Far, 840, 480 + y2, 130, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                    End If

                    y2 = y2 + 25
                Next

            Else
                ' When there is a ViewKOUMOKU text, one centred line and the KINGAKU amount take
                ' the place of the item list.
                PrintString(e, ViewKOUMOKU, StringAlignment.Center, StringAlignment.Center, 92, 480, 260, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                '金額
                PrintString(e, CInt(KINGAKU).ToString("#,##0"), StringAlignment.Center, StringAlignment.Far, 840, 480, 130, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")

            End If

            '値引
            If NEBIKI = "" OrElse IsNumeric(NEBIKI) = False Then
            Else

                ' The subtotal and discount lines appear only when NEBIKI is numeric; the subtotal
                ' shows KINGAKU, while the line at y = 705 always shows TotalKingaku.
                PrintString(e, "小        計", StringAlignment.Center, StringAlignment.Center, 92, 655, 260, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                PrintString(e, CInt(KINGAKU).ToString("#,##0"), StringAlignment.Center, StringAlignment.Far, 840, 655, 130, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")

                y2 = y2 + 25

                PrintString(e, "値   引   き", StringAlignment.Center, StringAlignment.Center, 92, 680, 260, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")

                ' A positive discount is prefixed with _NEBIKISTRING, e.g. 5000 prints as
                ' _NEBIKISTRING followed by "5,000"; zero or negative values print without the
                ' prefix.
                If CDbl(NEBIKI) > 0 Then
                    PrintString(e, _NEBIKISTRING & CInt(NEBIKI).ToString("#,##0"), StringAlignment.Center, StringAlignment.Far, 840, 680, 130, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                Else
                    PrintString(e, CInt(NEBIKI).ToString("#,##0"), StringAlignment.Center, StringAlignment.Far, 840, 680, 130, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                End If

            End If

            PrintString(e, CInt(TotalKingaku).ToString("#,##0"), StringAlignment.Center, StringAlignment.Far, 840, 705, 130, 20, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")

            ' Ends the run after the second page, or after the only page when chkKAGAMI is clear.
            e.HasMorePages = False

        Catch ex As Exception
            ' An error while reading the layout or converting its numbers is logged and shown, and
            ' the page ends without setting HasMorePages.
            PTS.SaveLog(ex.ToString)
            PTS.ShowMsg(PTSClass.MsgType.FreeError, "印刷エラーです。" & vbCrLf & ex.Message, "エラー", "", "")
        Finally
            ' Runs on every exit path, including the early Exit Sub statements, so any later page
            ' call in the same run uses File_HYOUSHI and draws the item block.
            ItemCnt = 1
        End Try

    End Sub

    ''' <summary>
    ''' Resets the same counters as PrintDocument1_BeginPrint and also clears KN1, KN2 and
    ''' TotalTanka before each PrintDocument2 run; these KN1 and KN2 are form-level fields, not the
    ''' loop locals of the same names in PrintDocument1_PrintPage.
    ''' </summary>
    Private Sub PrintDocument2_BeginPrint(sender As Object, e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument2.BeginPrint


        rowCnt = 0
        ItemCnt = 0
        MaxItemCnt = 0
        isStart = True
        KN1 = 0
        KN2 = 0
        TotalTanka = 0

    End Sub

End Class
