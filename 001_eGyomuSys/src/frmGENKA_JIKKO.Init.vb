' Builds a cost comparison grid for the record identified by _KENMEIID and _KENMEIEDA. On load,
' Init copies that record's identifiers onto the form, and InitOriginal prepares empty tables,
' fills the shared tables through helper calls and simulates a click on btnSTART. The click
' handler filters _dtMain by the checked category lists and merges its rows into one grid row per
' large category, per small category or per item, as chosen by the radio buttons. It sums amounts
' by each row's CATE code, attaches notes from _dtKIJI and binds the result, after which
' SetKIJI_CMB rebuilds the note combo with the same grouping. LoadExcelRC separately turns a
' tab-separated text file into MODE/RC/CAL rows.
Imports ValreRen

Partial Public Class frmGENKA_JIKKO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the whole file into memory first and parses it only after the reader is closed. Each
    ''' line expands into one row per value after its first two fields, and those two fields are
    ''' repeated on every row.
    ''' </summary>
    Public Function LoadExcelRC(ByVal FileName As String) As DataTable
        Dim alstr As ArrayList = New ArrayList()
        Dim sr As System.IO.StreamReader = Nothing
        Dim fileCount As Integer = 0

        Try
            ' Reads with the platform default text encoding, so the file must use that encoding
            ' for non-ASCII text to come through intact.
            sr = New IO.StreamReader(FileName, System.Text.Encoding.Default)

            '最初の1行を読み込む
            Dim line As String = sr.ReadLine()
            ' ReadLine returns Nothing only at end of file, so blank lines are kept as empty
            ' strings.
            While Not line Is Nothing
                alstr.Add(line)

                line = sr.ReadLine()
            End While
        Catch er As Exception
            ' The error is logged and then rethrown unchanged, so the caller still sees the
            ' failure, and Finally closes the reader in both cases.
            PTS.SaveLog(er.ToString)
            Throw
        Finally
            If sr IsNot Nothing Then sr.Close()
        End Try

        Dim dt As New DataTable

        ' An empty file returns a DataTable with no columns at all, not an empty three-column
        ' table.
        If alstr.Count > 0 Then
            dt.Columns.Add("MODE")
            dt.Columns.Add("RC")
            dt.Columns.Add("CAL")
            Dim Arr1 As String(), ArrR As Integer
            Dim listr As String, liRC As String
            For fileCount = 0 To alstr.Count - 1
                ' Each line needs at least two tab-separated fields because Arr1(1) is read
                ' unconditionally; for example "A<tab>5<tab>x<tab>y" gives rows (A,5,x) and
                ' (A,5,y).
                Arr1 = alstr.Item(fileCount).split(ControlChars.Tab)
                listr = Arr1(0)
                liRC = Arr1(1)
                ' A line with exactly two fields produces no rows, since this loop starts at index
                ' 2.
                For ArrR = 2 To Arr1.Length - 1
                    Dim dr As DataRow = dt.NewRow
                    dr("MODE") = listr
                    dr("RC") = liRC
                    dr("CAL") = Arr1(ArrR)
                    dt.Rows.Add(dr)
                Next
            Next
        End If

        Return dt
    End Function


    ''' <summary>
    ''' Resets the working tables, defines their columns, loads data for the current record and then
    ''' shows the first grid by triggering btnSTART.
    ''' </summary>
    Private Sub InitOriginal()

        ' Clear removes rows but not columns, so the Columns.Add calls below assume the tables
        ' start without columns; running this a second time on the same tables would add duplicate
        ' column names and throw.
        dtL.Clear()
        dtS.Clear()
        dtM.Clear()

        _dtMain.Clear()

        dtL.Columns.Add("ROOTNO")
        dtL.Columns.Add("NAMAE")
        dtS.Columns.Add("OYAID")
        dtS.Columns.Add("BUNRUICD")
        dtS.Columns.Add("NAMAE")
        dtM.Columns.Add("NAMAE")

        _dtMain.Columns.Add("CATE")
        _dtMain.Columns.Add("AUTONO")
        _dtMain.Columns.Add("ROOTNO")
        _dtMain.Columns.Add("BUNRUICD")
        _dtMain.Columns.Add("OYANAME")
        _dtMain.Columns.Add("KONAME")
        _dtMain.Columns.Add("KID")
        _dtMain.Columns.Add("KNAME")
        _dtMain.Columns.Add("GAICHU")
        _dtMain.Columns.Add("NAMAE")
        _dtMain.Columns.Add("KIKAKU")
        _dtMain.Columns.Add("VIEWSURYO")
        _dtMain.Columns.Add("SURYO")
        _dtMain.Columns.Add("VIEWTANKA")
        _dtMain.Columns.Add("TANKA")
        _dtMain.Columns.Add("TANI")

        Try
            ' The period starts on the first day of the current month at 12:00 and ends at the
            ' current moment.
            dtpSTART.Value = CDate(Now.ToString("yyyy/MM") & "/01 12:00:00")
            dtpEND.Value = Now

            GetKenmeiData()

            ' _dtMITU is passed into BindKK and then replaced by what retViewDT builds from both
            ' results, so these three calls must stay in this order.
            _dtMITU = BindMitumori(_KENMEIID, _KENMEIEDA, Nothing, Nothing, Nothing, False)
            dtKK = BindKK(_dtMITU, _KENMEIID, _KENMEIEDA, Nothing, Nothing, HOJOMODE.MOTONE, 1, 1)
            _dtMITU = retViewDT(_dtMITU, dtKK, HOJOMODE.MOTONE, True, 1, 1, Nothing)

            ' The same loader runs once for each GETMODES value, in the order MITUMORI, NIPPO,
            ' GAICHU.
            GetMituAndNippoData(GETMODES.MITUMORI)
            GetMituAndNippoData(GETMODES.NIPPO)
            GetMituAndNippoData(GETMODES.GAICHU)

            setData_ctrl()

            ' PerformClick runs btnSTART_Click, so the grid is filled on open using whatever
            ' checkbox and radio state exists at this point.
            btnSTART.PerformClick()
        Catch ex As Exception
            ' Any failure in loading shows only ex.Message to the user, logs the full exception
            ' and leaves the form open with whatever was loaded before the error.
            PTS.ShowMsg(PTSClass.MsgType.FreeError, ex.Message, "データ取得エラーです", "", "")
            PTS.SaveLog(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds cmbBUNRUI2 with one entry per distinct group in _dtMain, using the grouping chosen
    ''' by the radio buttons.
    ''' </summary>
    Private Sub SetKIJI_CMB()

        ' A local table used only to remember which group keys have already been added to the
        ' combo.
        Dim dt As New DataTable
        dt.Columns.Add("ROOTNO")
        dt.Columns.Add("BUNRUICD")
        dt.Columns.Add("NAMAE")

        Me.cmbBUNRUI2.Items.Clear()

        For i As Integer = 0 To _dtMain.Rows.Count - 1
            Dim wROOTNO As String = "", wBUNRUICD As String = ""
            Dim wROOTNAMAE As String = "", wKONAME As String = "", wNAMAE As String = ""
            Dim wNAME As String = ""
            wROOTNO = _dtMain.Rows(i).Item("ROOTNO").ToString
            wBUNRUICD = _dtMain.Rows(i).Item("BUNRUICD").ToString
            wROOTNAMAE = _dtMain.Rows(i).Item("OYANAME").ToString
            wKONAME = _dtMain.Rows(i).Item("KONAME").ToString
            wNAMAE = _dtMain.Rows(i).Item("NAMAE").ToString

            Dim sWhere As String = ""
            ' Group 1 keys on ROOTNO and shows OYANAME; group 2 keys on ROOTNO and BUNRUICD and
            ' shows KONAME, or NAMAE when KONAME is empty; otherwise the key also includes NAMAE,
            ' and NAMAE is shown.
            If Me.rbGroup1.Checked Then
                sWhere = "ROOTNO='" & wROOTNO & "'"
                wNAME = wROOTNAMAE
            ElseIf Me.rbGroup2.Checked Then
                sWhere = "ROOTNO='" & wROOTNO & "' AND BUNRUICD='" & wBUNRUICD & "'"
                wNAME = If(wKONAME = "", wNAMAE, wKONAME)
            Else
                sWhere = "ROOTNO='" & wROOTNO & "' AND BUNRUICD='" & wBUNRUICD & "' AND NAMAE='" & wNAMAE.Replace("'", "''") & "'"
                wNAME = wNAMAE
            End If
            ' An empty result means this key has not been seen yet, so the first row of each group
            ' decides the text shown in the combo.
            Dim rtDr() As DataRow = dt.Select(sWhere)

            If rtDr.Length = 0 Then
                Dim dr As DataRow = dt.NewRow
                dr("ROOTNO") = wROOTNO
                dr("BUNRUICD") = wBUNRUICD
                dr("NAMAE") = wNAMAE
                dt.Rows.Add(dr)

                ' Two groups with different keys but the same display name produce two identical
                ' combo entries.
                Me.cmbBUNRUI2.Items.Add(wNAME)

            End If

        Next

        ' No entry is preselected, and the note text box is blanked so it matches the empty
        ' selection.
        If Me.cmbBUNRUI2.Items.Count > 0 Then Me.cmbBUNRUI2.SelectedIndex = -1
        Me.txtKIJI.Text = ""

    End Sub
    ''' <summary>
    ''' Copies the selected record's name and identifiers into fields and text boxes; it must run
    ''' before InitOriginal, which reads _KENMEIID and _KENMEIEDA.
    ''' </summary>
    Private Sub Init()

        Me.DoubleBuffered = True

        Me.WindowState = FormWindowState.Normal

        pubNew(Me, Nothing)

        Me.txtKENMEI.Text = _SagyoKenmei
        _KENMEIID = _SagyoKenmeiID
        _KENMEIEDA = _SagyoKenmeiEDA

        Me.txtKenmeiID.Text = _KENMEIID
        Me.txtKENMEIEDA.Text = _KENMEIEDA

    End Sub

    ''' <summary>
    ''' Builds the grid columns for the chosen view, merges the filtered _dtMain rows into grid
    ''' rows, updates the total labels and then refreshes the note combo.
    ''' </summary>
    Private Sub btnSTART_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSTART.Click

        Dim wMODE As MODES
        If Me.rbGroup1.Checked Then
            wMODE = MODES.DAI_VIEW
        ElseIf Me.rbGroup2.Checked Then
            wMODE = MODES.SMALL_VIEW
        Else
            wMODE = MODES.ALL_VIEW
        End If

        Dim c As Integer
        ' Allocates 100 slots and fills them according to the mode: 12 columns for the large view,
        ' 13 for the small view (adds ROOT) and 14 for the full view (adds ROOT and BUNRUI). c
        ' starts at 0 and counts the filled slots.
        Dim colDef(99) As ColData
        Select Case wMODE
            Case MODES.DAI_VIEW
                colDef(c).setProperty("NO", "番号", 40, ColData.TYPES.str, False, True, False)
                c += 1
                colDef(c).setProperty("NAMAE", "名称・項目", 180, ColData.TYPES.str, False, True, True)
                c += 1
                colDef(c).setProperty("GENKA", "見積原価", 90, ColData.TYPES.strRight, False, True, False)
                c += 1
                colDef(c).setProperty("MITUMORI", "提出金額", 90, ColData.TYPES.strRight, False, True, False)
                c += 1
                colDef(c).setProperty("JIKKO1", "※実行予算額（外注前）", 90, ColData.TYPES.strRight, False, True, False)
                c += 1
                colDef(c).setProperty("GAICHUKINGAKU", "外注金額", 90, ColData.TYPES.strRight, False, True, False)
                c += 1
                colDef(c).setProperty("JIKKO2", "※実行予算額（外注後）", 90, ColData.TYPES.strRight, False, True, False)
                c += 1
                colDef(c).setProperty("ZOGEN", "※増減金額", 90, ColData.TYPES.strRight, False, True, False)
                c += 1
                colDef(c).setProperty("NIPPO", "完成工事原価", 90, ColData.TYPES.strRight, False, True, False)
                c += 1
                colDef(c).setProperty("GAICHU", "外注先名称", 130, ColData.TYPES.strRight, False, True, True)
                c += 1
                colDef(c).setProperty("SA", "差額", 90, ColData.TYPES.strRight, False, True, False)
                c += 1
                colDef(c).setProperty("BIKOU", "※備考など", 220, ColData.TYPES.str, False, True, False)
                c += 1
            Case MODES.SMALL_VIEW
                colDef(c).setProperty("NO", "番号", 40, ColData.TYPES.str, False, True, False)
                c += 1
                colDef(c).setProperty("ROOT", "大分類", 100, ColData.TYPES.str, False, True, True)
                c += 1
                colDef(c).setProperty("NAMAE", "名称・項目", 180, ColData.TYPES.str, False, True, True)
                c += 1
                colDef(c).setProperty("GENKA", "見積原価", 90, ColData.TYPES.strRight, False, True, False)
                c += 1
                colDef(c).setProperty("MITUMORI", "提出金額", 90, ColData.TYPES.strRight, False, True, False)
                c += 1
                colDef(c).setProperty("JIKKO1", "※実行予算額（外注前）", 90, ColData.TYPES.strRight, False, True, False)
                c += 1
                colDef(c).setProperty("GAICHUKINGAKU", "外注金額", 90, ColData.TYPES.strRight, False, True, False)
                c += 1
                colDef(c).setProperty("JIKKO2", "※実行予算額（外注後）", 90, ColData.TYPES.strRight, False, True, False)
                c += 1
                colDef(c).setProperty("ZOGEN", "※増減金額", 90, ColData.TYPES.strRight, False, True, False)
                c += 1
                colDef(c).setProperty("NIPPO", "完成工事原価", 90, ColData.TYPES.strRight, False, True, False)
                c += 1
                colDef(c).setProperty("GAICHU", "外注先名称", 130, ColData.TYPES.strRight, False, True, True)
                c += 1
                colDef(c).setProperty("SA", "差額", 90, ColData.TYPES.strRight, False, True, False)
                c += 1
                colDef(c).setProperty("BIKOU", "※備考など", 220, ColData.TYPES.str, False, True, False)
                c += 1
            Case MODES.ALL_VIEW
                colDef(c).setProperty("NO", "番号", 40, ColData.TYPES.str, False, True, False)
                c += 1
                colDef(c).setProperty("ROOT", "大分類", 130, ColData.TYPES.str, False, True, True)
                c += 1
                colDef(c).setProperty("BUNRUI", "小分類", 130, ColData.TYPES.str, False, True, True)
                c += 1
                colDef(c).setProperty("NAMAE", "名称・項目", 180, ColData.TYPES.str, False, True, True)
                c += 1
                colDef(c).setProperty("GENKA", "見積原価", 90, ColData.TYPES.strRight, False, True, False)
                c += 1
                colDef(c).setProperty("MITUMORI", "提出金額", 90, ColData.TYPES.strRight, False, True, False)
                c += 1
                colDef(c).setProperty("JIKKO1", "※実行予算額（外注前）", 90, ColData.TYPES.strRight, False, True, False)
                c += 1
                colDef(c).setProperty("GAICHUKINGAKU", "外注金額", 90, ColData.TYPES.strRight, False, True, False)
                c += 1
                colDef(c).setProperty("JIKKO2", "※実行予算額（外注後）", 90, ColData.TYPES.strRight, False, True, False)
                c += 1
                colDef(c).setProperty("ZOGEN", "※増減金額", 90, ColData.TYPES.strRight, False, True, False)
                c += 1
                colDef(c).setProperty("NIPPO", "完成工事原価", 90, ColData.TYPES.strRight, False, True, False)
                c += 1
                colDef(c).setProperty("GAICHU", "外注先名称", 130, ColData.TYPES.strRight, False, True, True)
                c += 1
                colDef(c).setProperty("SA", "差額", 90, ColData.TYPES.strRight, False, True, False)
                c += 1
                colDef(c).setProperty("BIKOU", "※備考など", 220, ColData.TYPES.str, False, True, False)
                c += 1
        End Select
        ' Trims the array to the c filled definitions, so later loops see only real columns.
        ReDim Preserve colDef(c - 1)

        Dim dr() As DataRow
        Dim dtMain As New DataTable

        Try
            Dim dt As New DataTable
            ' cT holds the header texts and eT the column names, index-aligned with dt's columns,
            ' for GridBind.
            Dim cT(colDef.Length - 1) As String
            Dim eT(colDef.Length - 1) As String
            For c = 0 To colDef.Length - 1
                dt.Columns.Add(colDef(c).COLNAME)
                cT(c) = colDef(c).GetColText
                eT(c) = colDef(c).COLNAME
            Next

            Dim sWhere, rootSet, stemp As String
            Dim dGENKATotal, dTANKATotal, dBAITANKA, dBAIGAITANKA, dHYOJIGENKA As Decimal
            sWhere = "" : rootSet = ""
            dGENKATotal = 0 : dTANKATotal = 0 : dBAITANKA = 0 : dBAIGAITANKA = 0
            dHYOJIGENKA = 0
            Dim no() As String
            ' Checked large categories become an OR filter on OYANAME using the text before the
            ' first "／" with "*" removed; two checked items "A／x" and "B／y" give "(OYANAME='A' OR
            ' OYANAME='B')".
            For i As Integer = 0 To Me.chkDAIBUNRUI.CheckedItems.Count - 1
                If i = 0 Then sWhere = "("
                no = Me.chkDAIBUNRUI.CheckedItems(i).ToString.Split("／")
                rootSet = no.GetValue(0).ToString
                rootSet = rootSet.Replace("*", "")
                sWhere &= "OYANAME='" & rootSet.Replace("'", "''") & "'"
                If i < Me.chkDAIBUNRUI.CheckedItems.Count - 1 Then
                    sWhere &= " OR "
                Else
                    sWhere &= ")"
                End If
            Next
            ' When any small category is checked, sWhere is restarted at "(", so this KONAME
            ' filter replaces the large-category filter instead of being combined with it.
            For i As Integer = 0 To Me.chkSHOBUNRUI.CheckedItems.Count - 1
                If i = 0 Then sWhere = "("
                no = Me.chkSHOBUNRUI.CheckedItems(i).ToString.Split("／")
                stemp = no.GetValue(0).ToString
                stemp = stemp.Replace("*", "")
                If stemp <> "" Then
                    If sWhere <> "(" Then sWhere &= " OR "
                    sWhere &= "KONAME = '" & stemp.Replace("'", "''") & "'"
                End If
                ' On the last item, a filter with no usable names collapses to "", which selects
                ' every row.
                If i = Me.chkSHOBUNRUI.CheckedItems.Count - 1 Then sWhere = If(sWhere = "(", "", sWhere & ")")
            Next

            ' With nothing checked in either list, sWhere stays "" and Select returns all rows of
            ' _dtMain.
            dr = _dtMain.Select(sWhere)
            Dim dCounter As Integer = 0
            For i As Integer = 0 To dr.Length - 1

                Dim rootno As String = dr(i).Item("ROOTNO").ToString
                Dim bunrui As String = ""
                Dim bunruiCD As String = ""
                Dim drR As DataRow = Nothing
                Dim dRIKAKU, dTANKA As Decimal
                dRIKAKU = 0 : dTANKA = 0
                Dim dBuiTANKA As Decimal = 0
                Dim dBaiGenka As Decimal = 0
                Dim dBaiGaichu As Decimal = 0
                Dim bExist As Boolean = False

                Dim sROOTNAME As String = ""
                Dim sBUNRUINAME As String = ""
                ' Rows without a parent or child name fall back to their own NAMAE, so they form
                ' their own group instead of a blank one.
                If dr(i).Item("OYANAME").ToString = "" Then
                    sROOTNAME = dr(i).Item("NAMAE").ToString
                Else
                    sROOTNAME = dr(i).Item("OYANAME").ToString
                End If
                If dr(i).Item("KONAME").ToString = "" Then
                    sBUNRUINAME = dr(i).Item("NAMAE").ToString
                Else
                    sBUNRUINAME = dr(i).Item("KONAME").ToString
                End If

                ' Finds the grid row this source row merges into: by large name, by large plus
                ' small name, or by large, small and item name. Matching rows accumulate into one
                ' grid row.
                Select Case wMODE
                    Case MODES.DAI_VIEW
                        'NAMAE=大分類のデータ
                        Dim ErrB() As DataRow = dt.Select("NAMAE='" & sROOTNAME.Replace("'", "''") & "'")
                        If ErrB.Length > 0 Then
                            drR = ErrB(0)
                            bExist = True
                        Else
                            drR = dt.NewRow
                            dCounter += 1
                            ' NO counts only newly created grid rows, numbering groups in the
                            ' order they are first met.
                            drR("NO") = dCounter
                        End If
                        bunrui = sROOTNAME
                    Case MODES.SMALL_VIEW
                        'NAMAE=小分類のデータ
                        Dim ErrB() As DataRow = dt.Select("ROOT='" & sROOTNAME.Replace("'", "''") & "' AND NAMAE='" & sBUNRUINAME.Replace("'", "''") & "'")
                        If ErrB.Length > 0 Then
                            drR = ErrB(0)
                            bExist = True
                        Else
                            drR = dt.NewRow
                            dCounter += 1
                            drR("NO") = dCounter

                        End If
                        drR("ROOT") = sROOTNAME
                        bunrui = sBUNRUINAME
                    Case MODES.ALL_VIEW
                        'NAMAE=細目のデータ
                        Dim ErrB() As DataRow = dt.Select("ROOT='" & sROOTNAME.Replace("'", "''") & "' AND BUNRUI='" & sBUNRUINAME.Replace("'", "''") & "' AND NAMAE='" & dr(i).Item("NAMAE").ToString.Replace("'", "''") & "'", "ROOT,BUNRUI")
                        If ErrB.Length > 0 Then
                            drR = ErrB(0)
                            bExist = True
                        Else
                            drR = dt.NewRow
                            dCounter += 1
                            drR("NO") = dCounter
                            drR("ROOT") = sROOTNAME
                            drR("BUNRUI") = sBUNRUINAME
                        End If
                        bunrui = dr(i).Item("NAMAE").ToString
                End Select

                Dim ddGENKA7, ddMITUNORI, ddNIPPO, ddBaiGaici As Decimal
                ddGENKA7 = 0 : ddMITUNORI = 0 : ddNIPPO = 0 : ddBaiGaici = 0
                ' Reads the amounts accumulated so far on the grid row; a new row has empty cells,
                ' so each starts at 0.
                If IsNumeric(drR("GENKA").ToString) Then ddGENKA7 = drR("GENKA").ToString
                If IsNumeric(drR("MITUMORI").ToString) Then ddMITUNORI = drR("MITUMORI").ToString
                If IsNumeric(drR("NIPPO").ToString) Then ddNIPPO = drR("NIPPO").ToString
                If IsNumeric(drR("GAICHUKINGAKU").ToString) Then ddBaiGaici = drR("GAICHUKINGAKU").ToString
                Dim dCalSURYO As Decimal = 0
                ' The quantity used for CATE "N" prefers VIEWSURYO and falls back to SURYO, while
                ' CATE "G" always uses SURYO.
                If IsNumeric(dr(i).Item("VIEWSURYO").ToString) Then dCalSURYO = dr(i).Item("VIEWSURYO").ToString Else If IsNumeric(dr(i).Item("SURYO").ToString) Then dCalSURYO = dr(i).Item("SURYO").ToString
                Dim dSURYO As Decimal = 0
                If IsNumeric(dr(i).Item("SURYO").ToString) Then dSURYO = dr(i).Item("SURYO").ToString
                ' Each source row adds to one amount only: "M" rows feed MITUMORI (VIEWTANKA) and
                ' GENKA (TANKA), "N" rows feed NIPPO, "G" rows feed GAICHUKINGAKU; any other code
                ' adds nothing. A non-numeric TANKA on an "M" row fails the conversion and ends in
                ' the Catch below.
                Select Case dr(i).Item("CATE").ToString
                    Case "M"
                        dRIKAKU = dr(i).Item("VIEWTANKA").ToString
                        dTANKA = dr(i).Item("TANKA").ToString
                    Case "N"
                        dBuiTANKA = PTS.CKanmaDEC(dCalSURYO, dr(i).Item("VIEWTANKA").ToString, 4, 1)
                    Case "G"
                        dBaiGenka = PTS.CKanmaDEC(dSURYO, dr(i).Item("TANKA").ToString, 4, 1)
                End Select

                drR("NAMAE") = bunrui

                ' SA is recomputed from the updated running totals as MITUMORI minus NIPPO; for
                ' example MITUMORI 1000 and NIPPO 1200 give -200.
                Dim s7 As Decimal = PTS.CKanmaDEC((ddNIPPO + dBuiTANKA), "", 4, 1) - PTS.CKanmaDEC((ddMITUNORI + dRIKAKU), "", 4, 1)
                drR("SA") = PTS.CKanmaI(s7 * -1)
                ' A negative difference has its minus sign replaced by "▲" for display.
                If CDec(drR("SA")) < 0 Then drR("SA") = drR("SA").ToString.Replace("-", "▲")
                drR("GENKA") = PTS.CKanmaDEC((ddGENKA7 + dTANKA), "", 4, 1)
                drR("MITUMORI") = PTS.CKanmaDEC((ddMITUNORI + dRIKAKU), "", 4, 1)
                drR("NIPPO") = PTS.CKanmaDEC((ddNIPPO + dBuiTANKA), "", 4, 1)
                drR("GAICHUKINGAKU") = PTS.CKanmaDEC((ddBaiGaici + dBaiGenka), "", 4, 1)
                ' When several source rows merge, the grid row keeps the GAICHU value of the last
                ' one processed.
                drR("GAICHU") = dr(i).Item("GAICHU").ToString
                Dim DaibunssokID As String = ""
                ' The note key narrows with the view: the large view matches on ROOTNO with empty
                ' BUNRUICD and NAMAE, the small view adds BUNRUICD, and the full view also matches
                ' the item name.
                If wMODE = MODES.ALL_VIEW Then
                    DaibunssokID = bunrui
                    bunruiCD = dr(i).Item("BUNRUICD").ToString
                ElseIf wMODE = MODES.SMALL_VIEW Then
                    bunruiCD = dr(i).Item("BUNRUICD").ToString
                End If

                ' Only the first matching note is used, and it overwrites the budget, change and
                ' remark cells each time a source row of the group finds a match.
                Dim drKIJI() As DataRow = _dtKIJI.Select("ROOTNO='" & rootno & "' AND BUNRUICD='" & bunruiCD & "' AND NAMAE='" & DaibunssokID.Replace("'", "''") & "'")
                If drKIJI.Length > 0 Then
                    drR("JIKKO1") = PTS.CKanmaDEC(drKIJI(0).Item("JIKKO1").ToString, "", 1, 1)
                    drR("JIKKO2") = PTS.CKanmaDEC(drKIJI(0).Item("JIKKO2").ToString, "", 1, 1)
                    drR("ZOGEN") = PTS.CKanmaDEC(drKIJI(0).Item("ZOGEN").ToString, "", 1, 1)
                    drR("BIKOU") = drKIJI(0).Item("KIJI").ToString
                End If

                ' Existing rows were changed in place through the Select result, so only new rows
                ' are added.
                If bExist = False Then
                    dt.Rows.Add(drR)
                End If

                ' Grand totals are summed per source row and are not read back from the grid, so
                ' they match the filtered rows, not the merged cells.
                dGENKATotal += dRIKAKU
                dTANKATotal += dTANKA
                dHYOJIGENKA += dBuiTANKA
                dBAIGAITANKA += dBaiGenka

            Next

            Me.lblMTOTAL.Text = PTS.CKanmaI(dGENKATotal)
            Me.lblGTOTAL.Text = PTS.CKanmaI(dTANKATotal)
            Me.lblUTOTAL.Text = PTS.CKanmaI(dHYOJIGENKA)
            Me.lblGAICHUTOTAL.Text = PTS.CKanmaI(dBAIGAITANKA)
            ' The total difference subtracts the NIPPO sum from the GENKA sum, unlike the per-row
            ' SA, which subtracts NIPPO from MITUMORI.
            Me.lblSA_TOTAL.Text = PTS.CKanmaI(dTANKATotal - dHYOJIGENKA)
            PTS.GridBind(dt, Me.DataGridView1, cT, True, False, eT, False, False, True)

        Catch ex As Exception
            ' The full exception text is shown here, so the user sees the stack trace.
            PTS.ShowMsg(PTSClass.MsgType.FreeError, ex.ToString, "データ取得エラー", "", "")
            PTS.SaveLog(ex.ToString)
        End Try

        ' Runs even after a failure above, so the combo always follows the current radio-button
        ' grouping.
        SetKIJI_CMB()

    End Sub

    ''' <summary>
    ''' Shows the wait dialog and calls Refresh so it is drawn before the blocking work on the UI
    ''' thread; Init must come before InitOriginal, and the dialog is closed once both finish.
    ''' </summary>
    Private Sub frmGENKA_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dlg As New Waitdialog
        dlg.Show()
        dlg.Refresh()

        Init()
        InitOriginal()
        dlg.Close()
    End Sub

End Class
