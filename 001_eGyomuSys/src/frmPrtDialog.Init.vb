' Takes report tables and job details from the caller through write-only properties, restores the
' print options saved on the last close, and exports the checked reports. Load reads the saved
' options, sets the rounding digits from the cover table and loads the Excel layout and company
' data. It falls back to Init defaults when nothing is saved yet or reading fails. FormClosing
' writes the options back under the same "PRT" keys. View mode "M" locks the cover and option
' controls and skips saving. Set the properties before the form is shown, because Load reads them.
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Partial Public Class frmPrtDialog
    Inherits System.Windows.Forms.Form

    Public WriteOnly Property dtShosai() As DataTable
        Set(ByVal value As DataTable)
            _dtShosai = value
        End Set
    End Property
    Public WriteOnly Property dtHYOUSHI() As DataTable
        Set(ByVal value As DataTable)
            _dtHyoushi = value
        End Set
    End Property
    Public WriteOnly Property dtKoujiKoumoku() As DataTable
        Set(ByVal value As DataTable)
            _dtKoujiKoumoku = value
        End Set
    End Property

    Public WriteOnly Property TEISHUTUSAKI() As String
        Set(ByVal value As String)
            _TeishutuSaki = value
        End Set
    End Property

    Public WriteOnly Property KENMEIID() As String
        Set(ByVal value As String)
            _KENMEIID = value
        End Set
    End Property

    Public WriteOnly Property EDA() As String
        Set(ByVal value As String)
            _EDA = value
        End Set
    End Property

    Public WriteOnly Property KENMEINAME() As String
        Set(ByVal value As String)
            _KENMEINAME = value
        End Set
    End Property

    Public WriteOnly Property VIEWMODE() As String
        Set(ByVal value As String)
            _View_Mode = value
        End Set
    End Property

    ''' <summary>
    ''' Load always overwrites _SURYOKETA and _TANKAKETA, so values set through these two properties
    ''' before the form loads are replaced.
    ''' </summary>
    Public WriteOnly Property SURYO_KETA As ValreRen.PTSClass.MARUMEKETA
        Set(ByVal value As ValreRen.PTSClass.MARUMEKETA)
            _SURYOKETA = value
        End Set
    End Property
    Public WriteOnly Property TANKA_KETA As ValreRen.PTSClass.MARUMEKETA
        Set(ByVal value As ValreRen.PTSClass.MARUMEKETA)
            _TANKAKETA = value
        End Set
    End Property

    ''' <summary>
    ''' In mode "M" the controls are forced off by Load, so saving them would overwrite the user's
    ''' real settings.
    ''' </summary>
    Private Sub frmPrtDialog_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If (_View_Mode = "M") Then Exit Sub

        ' CType of a Boolean gives "True" or "False", which Load turns back with CType to Boolean.
        PTS.SetPARAM("PRT", "CHK12", CType(chkSHOHIZEI.Checked, String), "")
        PTS.SetPARAM("PRT", "CHK13", CType(chkKAGAMI.Checked, String), "")

        PTS.SetPARAM("PRT", "KK1", CType(cmbKKNo.SelectedIndex, String), "")
        PTS.SetPARAM("PRT", "KK2", CType(chkKoujiPage.Checked, String), "")

        ' If no button in the group is checked, an empty code is saved and Load's Select Case then
        ' leaves these radio buttons as they are.
        Dim iTheNo As String = ""

        ' Codes 1 to 4 must match the Case values Load uses at the matching Select Case.
        If rbNo.Checked = True Then
            iTheNo = "1"
        ElseIf rbMEISAI.Checked = True Then
            iTheNo = "2"
        ElseIf rbLastKadd.Checked = True Then
            iTheNo = "3"
        ElseIf rbBETSU.Checked = True Then
            iTheNo = "4"
        End If

        PTS.SetPARAM("PRT", "CHK20", iTheNo, "")

        Dim iValue As String = ""
        If rbTeishutu.Checked = True Then
            iValue = "1"
        ElseIf rbNormal.Checked = True Then
            iValue = "2"
        ElseIf rbGenka.Checked = True Then
            iValue = "3"
        End If

        PTS.SetPARAM("PRT", "CHK30", iValue, "")
    End Sub

    ''' <summary>
    ''' Resets the options to their defaults and loads the same Excel layout and company data as
    ''' Load, since Load exits before reaching its own copy when it calls this.
    ''' </summary>
    Private Sub Init()
        chkSHOHIZEI.Checked = False
        chkKAGAMI.Checked = False
        cmbKKNo.SelectedIndex = 0
        chkKoujiPage.Checked = False
        rbNo.Checked = False
        rbMEISAI.Checked = False
        rbLastKadd.Checked = True
        rbBETSU.Checked = False
        rbTeishutu.Checked = False
        rbNormal.Checked = True
        rbGenka.Checked = False

        _dtRC = LoadExcelRC(ExcelRC_File)

        ' Only the company row with IID '001' is used; if it is missing, the jisha fields keep
        ' whatever they held before.
        Dim dr_jisya() As DataRow = _dtJISHA.Select("IID='001'")
        If dr_jisya.Length > 0 Then
            jisha.Sonota1 = dr_jisya(0).Item("BIKOU1").ToString()
            jisha.Name1 = dr_jisya(0).Item("NAMAE").ToString()
            jisha.Daihyou = dr_jisya(0).Item("DAIHYO").ToString()
            jisha.yuubin = dr_jisya(0).Item("YUBIN").ToString()
            jisha.address = dr_jisya(0).Item("JUSHO").ToString()
            jisha.tel = dr_jisya(0).Item("TEL").ToString()
            jisha.Sonota2 = dr_jisya(0).Item("BIKOU2").ToString()
            jisha.ginkou = dr_jisya(0).Item("BIKOU2").ToString()
        End If

    End Sub

    Private Sub frmPrtDialog_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Export is disabled only in TEST run mode; FULL and any other mode enable it.
        Select Case _Run_mode
            Case RunMode.TEST
                Button1.Enabled = False
            Case RunMode.FULL
                Button1.Enabled = True
            Case Else
                Button1.Enabled = True
        End Select

        ' Defaults used when there is no cover table or it has no rows.
        _TANKAKETA = ValreRen.PTSClass.MARUMEKETA.S1
        _SURYOKETA = ValreRen.PTSClass.MARUMEKETA.S3
        Try
            If _View_Mode = "M" Then
                chkHYOSHI.Checked = False
                chkKAGAMI.Checked = False
                CHKKOUJI.Checked = False
                chkSHOHIZEI.Checked = False
                GroupBox1.Enabled = False
                GroupBox5.Enabled = False
                chkHYOSHI.Enabled = False
                chkKAGAMI.Enabled = False
                CHKKOUJI.Enabled = False
                chkSHOHIZEI.Enabled = False


            Else
                ' Button1_Click reads row 0 of the cover table whenever this box is checked, so it
                ' may be enabled only when a row exists.
                If IsNothing(_dtHyoushi) = True OrElse _dtHyoushi.Rows.Count = 0 Then
                    chkHYOSHI.Checked = False
                    chkHYOSHI.Enabled = False
                Else
                    chkHYOSHI.Checked = True
                    chkHYOSHI.Enabled = True
                End If

            End If
            If IsNothing(_dtHyoushi) = False AndAlso _dtHyoushi.Rows.Count > 0 Then
                ' Unit price has two choices: any value other than "NORMAL", for example "S2",
                ' becomes S1. Quantity has four, and an unknown value keeps the default S3.
                If _dtHyoushi.Rows(0)("TANKAKETA").ToString() = "NORMAL" Then
                    _TANKAKETA = ValreRen.PTSClass.MARUMEKETA.NORMAL
                Else
                    _TANKAKETA = ValreRen.PTSClass.MARUMEKETA.S1
                End If
                Select Case _dtHyoushi.Rows(0)("SURYOKETA").ToString()
                    Case "NORMAL"
                        _SURYOKETA = ValreRen.PTSClass.MARUMEKETA.NORMAL
                    Case "S1"
                        _SURYOKETA = ValreRen.PTSClass.MARUMEKETA.S1
                    Case "S2"
                        _SURYOKETA = ValreRen.PTSClass.MARUMEKETA.S2
                    Case "S3"
                        _SURYOKETA = ValreRen.PTSClass.MARUMEKETA.S3
                End Select

            End If


            ' An empty CHK12 means the options were never saved, as on a first run.
            If PTS.GetPARAM("PRT", "CHK12", "") = "" Then
                Init()
                Exit Sub
            Else
                ' A saved value that does not convert, such as a non-Boolean string, throws and is
                ' handled by the Catch below.
                chkSHOHIZEI.Checked = CType(PTS.GetPARAM("PRT", "CHK12", ""), Boolean)
                chkKAGAMI.Checked = CType(PTS.GetPARAM("PRT", "CHK13", ""), Boolean)

                Dim iKK1 As Integer = CType(PTS.GetPARAM("PRT", "KK1", ""), Integer)
                ' A saved -1, written when nothing was selected, is accepted and leaves the combo
                ' box empty.
                cmbKKNo.SelectedIndex = iKK1
                chkKoujiPage.Checked = CType(PTS.GetPARAM("PRT", "KK2", ""), Boolean)

                Dim sChk20 As String = PTS.GetPARAM("PRT", "CHK20", "")
                Select Case sChk20
                    Case "1"
                        rbNo.Checked = True
                    Case "2"
                        rbMEISAI.Checked = True
                    Case "3"
                        rbLastKadd.Checked = True
                    Case "4"
                        rbBETSU.Checked = True
                End Select

                Dim sChkValue As String = PTS.GetPARAM("PRT", "CHK30", "")
                Select Case sChkValue
                    Case "1"
                        rbTeishutu.Checked = True
                    Case "2"
                        rbNormal.Checked = True
                    Case "3"
                        rbGenka.Checked = True

                End Select

            End If

            _dtRC = LoadExcelRC(ExcelRC_File)

            Dim dr_jisya() As DataRow = _dtJISHA.Select("IID='001'")
            If dr_jisya.Length > 0 Then
                jisha.Sonota1 = dr_jisya(0).Item("BIKOU1").ToString()
                jisha.Name1 = dr_jisya(0).Item("NAMAE").ToString()
                jisha.Daihyou = dr_jisya(0).Item("DAIHYO").ToString()
                jisha.yuubin = dr_jisya(0).Item("YUBIN").ToString()
                jisha.address = dr_jisya(0).Item("JUSHO").ToString()
                jisha.tel = dr_jisya(0).Item("TEL").ToString()
                jisha.Sonota2 = dr_jisya(0).Item("BIKOU2").ToString()
                jisha.ginkou = dr_jisya(0).Item("BIKOU2").ToString()
            End If


        Catch ex As Exception
            ' After the message the form still opens with defaults; a second failure inside Init
            ' is ignored.
            PTS.ShowMsg(ValreRen.PTSClass.MsgType.FreeError, "印刷設定読み込みエラーです。初期状態に戻します。", "設定読み込みエラー", "", "")
            Try
                Init()
            Catch
            End Try

        End Try

    End Sub

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' エクスポート：チェックした帳票（表紙・工事項目・明細）を、SaveFileDialog1 で選んだファイルへ
    ''' rbEXCEL なら EXCEL ブック（frmEXCEL.To_Excel と同じ手順）、rbCSV なら CSV（To_CSV）で書き出す。
    ''' 明細の金額は印刷プレビューと同じ SetViewDT の集計による。
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        ' Builds the detail totals first so exported amounts match the print preview.
        SetViewDT()
        ' The job ID and branch are joined with a hyphen, for example "123" and "01" give
        ' "123-01".
        MITU.KENMEIID = _KENMEIID & "-" & _EDA
        MITU.KENMEI = _KENMEINAME
        MITU.ZEIUSE = chkSHOHIZEI.Checked.ToString
        ' 表紙のチェックは表紙データがあるときだけ入る（Load）
        If chkHYOSHI.Checked Then
            With _dtHyoushi.Rows(0)
                MITU.KENMEIJUSHO = .Item("KENMEIJUSHO").ToString
                MITU.KENMEIBIKOU = .Item("KBIKOU1").ToString
                MITU.TSAKI = .Item("TSAKI").ToString
                MITU.TSAKITANTO = .Item("AITETANTO").ToString
                MITU.NEBIKI = .Item("NEBIKI").ToString
                MITU.SHOKEI = .Item("KINGAKU").ToString
                MITU.MITUDATE = .Item("MDATE").ToString
                MITU.YUKOKIGEN = .Item("YUKOKGN").ToString
            End With
        End If

        ' Any choice other than rbEXCEL gives csv. For xls the filter becomes
        ' "xlsファイル|*.xls|すべてのファイル|*.*".
        Dim ext As String = If(rbEXCEL.Checked, "xls", "csv")
        SaveFileDialog1.Filter = ext & "ファイル|*." & ext & "|すべてのファイル|*.*"
        SaveFileDialog1.FileName = _KENMEINAME & "." & ext
        ' Cancel returns before Excel is started, so nothing needs closing.
        If SaveFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        ' CSV is written directly, without Excel.
        If rbCSV.Checked Then
            To_CSV(SaveFileDialog1.FileName)
            Exit Sub
        End If

        OpenExcel()
        Try
            ' 追加したシートがアクティブになり、各帳票はアクティブなシートに書く
            With _ExcelApp.ActiveWorkbook.Worksheets
                ' Worksheets.Add with no arguments puts each new sheet before the active one, so
                ' the sheets end up in reverse order of adding.
                If chkHYOSHI.Checked Then .Add().Name = "表紙2" : hyoushi2()
                If CHKKOUJI.Checked Then .Add().Name = "工事項目内訳" : Koumoku()
                If CHKSHOSAI.Checked Then .Add().Name = "明細" : meisai()
                ' The loop runs backwards so that deleting a sheet does not shift the indexes
                ' still to be checked; it removes the default Sheet1 to Sheet3.
                For i As Integer = .Count To 1 Step -1
                    If .Item(i).Name Like "Sheet[123]" Then .Item(i).Delete()
                Next
            End With
            ' Finally closes Excel even if a report or the save throws; the exception then still
            ' propagates, and the completion message is not shown.
            SaveAs(SaveFileDialog1.FileName)
        Finally
            CloseExcel()
        End Try
        PTS.ShowMsg(ValreRen.PTSClass.MsgType.FreeInfomation, "出力完了です ！", "", "エクスポート処理", "")
    End Sub

End Class
