Imports ValreRen.PTSClass

Partial Friend Module pubModule

    ''' <summary>
    ''' Totals the live rows of dtMain whose KID matches, then returns the figure as text chosen by
    ''' bkData. Each row's HOJOMODE picks the bucket: "M" adds to decTotalB, "H" adds to decTotalH,
    ''' and any other value adds nothing. Hmode picks the formula. URINE scales the quantity by
    ''' SURYOR and the price by URINER and rounds with KETA. MOTONE passes SURYO and VIEWTANKA
    ''' unscaled with MARUMEKETA.S3. GENKA has no branch, so both totals stay 0 and the result is
    ''' "0".
    ''' </summary>
    Public Function GetKoujiKakaku(ByVal KID As String, ByVal dtMain As DataTable, ByVal KENMEIID As String, _
                        ByVal KENMEIEDA As String, _
                        ByVal Hmode As HOJOMODE, ByVal KETA As MARUMEKETA, ByVal bkData As String) As String
        Dim drMAINDR() As DataRow
        Dim strBMODE As String = ""
        Dim strHMODE As String = ""
        Dim strPRMODE As String = ""
        Dim dtMaterialMaster As DataTable = New DataTable

        Dim isMaterial As Boolean = False

        Dim decTotalB As Decimal = 0
        Dim decTotalH As Decimal = 0

        ' Rows with any DELMARK text are skipped, so a deleted line never counts toward the price.
        drMAINDR = dtMain.Select("KID='" & KID & "' AND (DELMARK IS NULL OR DELMARK='')")

        decTotalB = 0
        decTotalH = 0
        strBMODE = ""
        For i As Integer = 0 To drMAINDR.Length - 1
            Dim decSURYO As Decimal = 0
            Dim decVIEWTANKA As Decimal = 0
            ' The rates start at 1, so a blank or non-numeric SURYOR or URINER leaves the quantity
            ' or price unchanged in the URINE products. A non-numeric SURYO or VIEWTANKA stays 0.
            Dim decSURYOR As Decimal = 1
            Dim decURINER As Decimal = 1

            If IsNumeric(drMAINDR(i)("SURYO").ToString) Then
                decSURYO = PTS.CKanmaDEC(drMAINDR(i)("SURYO").ToString, "", MARUMEKETA.S3, MARUME.HALF)
            End If
            If IsNumeric(drMAINDR(i)("VIEWTANKA").ToString) Then
                ' VIEWTANKA is read with the caller's KETA, while the quantity and the rates use
                ' MARUMEKETA.S3.
                decVIEWTANKA = PTS.CKanmaDEC(drMAINDR(i)("VIEWTANKA").ToString, "", KETA, MARUME.HALF)
            End If
            If IsNumeric(drMAINDR(i)("SURYOR").ToString) Then
                decSURYOR = PTS.CKanmaDEC(drMAINDR(i)("SURYOR").ToString, "", MARUMEKETA.S3, MARUME.HALF)
            End If
            If IsNumeric(drMAINDR(i)("URINER").ToString) Then
                decURINER = PTS.CKanmaDEC(drMAINDR(i)("URINER").ToString, "", MARUMEKETA.S3, MARUME.HALF)
            End If
            Dim strMODE As String = drMAINDR(i)("HOJOMODE").ToString

            '数量総額=数量*単価
            '端数処理

            Select Case Hmode
                Case HOJOMODE.URINE
                    Select Case strMODE
                        Case "M"
                            ' Example: SURYO 2, SURYOR 1.5, VIEWTANKA 1000 and URINER 1.2 pass 3
                            ' and 1200 to PTS.CKanmaDEC.
                            decTotalB = decTotalB + PTS.CKanmaDEC((decSURYO * decSURYOR), decVIEWTANKA * decURINER, KETA, MARUME.HALF)
                        Case "H"
                            decTotalH = decTotalH + PTS.CKanmaDEC((decSURYO * decSURYOR), decVIEWTANKA * decURINER, KETA, MARUME.HALF)
                    End Select
                    strBMODE = "B"

                Case HOJOMODE.MOTONE
                    Select Case strMODE
                        Case "M"
                            ' This branch ignores both SURYOR and URINER.
                            decTotalB = decTotalB + PTS.CKanmaDEC(decSURYO, decVIEWTANKA, MARUMEKETA.S3, MARUME.HALF)
                        Case "H"
                            decTotalH = decTotalH + PTS.CKanmaDEC(decSURYO, decVIEWTANKA, MARUMEKETA.S3, MARUME.HALF)
                    End Select
                    strBMODE = "A"
            End Select

        Next

        ' The totals are shown with group separators and no decimals. HYOUSHI gives the sum
        ' followed by the H part in parentheses, e.g. B 1200 and H 300 give "1,500(300)". Any code
        ' other than M, H or HYOUSHI gives the plain sum "1,500".
        Select Case bkData
            Case "M" '自社
                Return decTotalB.ToString("#,##0")

            Case "H"
                Return decTotalH.ToString("#,##0")

            Case "HYOUSHI"
                Dim decGoukei As Decimal = decTotalB + decTotalH
                Return decGoukei.ToString("#,##0") & "(" & decTotalH.ToString("#,##0") & ")"

            Case Else
                Dim decGoukei As Decimal = decTotalB + decTotalH
                Return decGoukei.ToString("#,##0")
        End Select
    End Function

    ''' <summary>
    ''' Returns True only when chkDT has a row with CHG text and the user answers No, which tells
    ''' the caller to keep the window open. With no changed row, or with a Yes answer, it returns
    ''' False. chkDT must have a CHG column. An empty strMes is replaced by the default warning.
    ''' </summary>
    Public Function chkDataChange(ByVal chkDT As DataTable, ByVal strMes As String) As Boolean
        Dim blnD As Boolean = False
        Dim a As Integer
        '登録されていない新規登録・変更データがある場合メッセージを出す。
        For a = 0 To chkDT.Rows.Count - 1
            ' The first changed row is enough, so the loop stops there.
            If chkDT.Rows(a)("CHG").ToString <> "" Then
                blnD = True
                Exit For
            End If
        Next

        chkDataChange = False
        If blnD = True Then
            If strMes = "" Then
                strMes = "データの修正・追加がありますがサーバーに登録していません。"
                strMes = strMes & vbCrLf & "登録内容をキャンセルして、ウインドウを閉じてもよろしいですか？"
            End If
            Dim result As DialogResult
            result = MessageBox.Show(strMes, _
                "作業確認", _
                MessageBoxButtons.YesNo, _
                MessageBoxIcon.Question)

            If result = DialogResult.Yes Then
                chkDataChange = False
            Else
                chkDataChange = True
            End If

        Else
            chkDataChange = False
        End If


    End Function

    ''' <summary>
    ''' Shows the given rows in DG under a fixed set of twenty work-log columns, each with its own
    ''' header, width, read-only flag and visibility. Errors are shown to the user and the full
    ''' exception text is logged rather than raised.
    ''' </summary>
    Public Sub SetDG_NIPPO(ByVal mainDR() As DataRow, _
                        ByVal DG As DataGridView, _
                        ByVal isSELUSE As Boolean, _
                        ByVal isDELUSE As Boolean)

        Dim i As Integer = 0
        ' ColData is a structure, so each slot is usable without New. The 100 slots only bound how
        ' many columns can be defined before the array is trimmed to i elements.
        Dim ColDAT(99) As ColData

        '表示
        ColDAT(i).setProperty("YMD", "作業日", 70, ColData.TYPES.str, True, True, False)
        i = i + 1

        ColDAT(i).setProperty("KENMEIID", "件名ID", 70, ColData.TYPES.str, True, True, False)
        i = i + 1
        ColDAT(i).setProperty("KENMEIEDA", "件名枝番", 70, ColData.TYPES.str, True, False, False)
        i = i + 1
        ColDAT(i).setProperty("KENMEI", "物件名称", 150, ColData.TYPES.str, True, True, False)
        i = i + 1
        ColDAT(i).setProperty("TANTO", "作業担当者", 110, ColData.TYPES.str, True, True, False)
        i = i + 1
        ColDAT(i).setProperty("MODE", "登録区分", 80, ColData.TYPES.str, True, True, False)
        i = i + 1
        ColDAT(i).setProperty("ZID", "材料ﾏｽﾀｰ", 80, ColData.TYPES.str, True, False, False)
        i = i + 1
        ColDAT(i).setProperty("NAMAE", "作業内容名称", 150, ColData.TYPES.str, False, True, False)
        i = i + 1
        ColDAT(i).setProperty("KIKAKU", "作業内容規格", 150, ColData.TYPES.str, False, True, False)
        i = i + 1
        ColDAT(i).setProperty("SURYO", "数量", 80, ColData.TYPES.str, False, True, False)
        i = i + 1
        ColDAT(i).setProperty("TANI", "単位", 80, ColData.TYPES.str, False, True, False)
        i = i + 1
        ColDAT(i).setProperty("TANKA", "単価", 80, ColData.TYPES.str, False, True, False)
        i = i + 1
        ColDAT(i).setProperty("SAGYOS", "作業開始時間", 80, ColData.TYPES.str, True, False, False)
        i = i + 1
        ColDAT(i).setProperty("SAGYOE", "作業終了時間", 80, ColData.TYPES.str, True, False, False)
        i = i + 1
        ColDAT(i).setProperty("SAGYOT", "作業時間", 80, ColData.TYPES.str, False, True, False)
        i = i + 1
        ColDAT(i).setProperty("SHIIRE", "仕入先", 170, ColData.TYPES.str, True, False, False)
        i = i + 1
        ColDAT(i).setProperty("AUTONO", "ｼｽﾃﾑID", 60, ColData.TYPES.str, True, False, False)
        i = i + 1
        ColDAT(i).setProperty("ROOTNO", "大分類ｺｰﾄﾞ", 80, ColData.TYPES.str, True, False, False)
        i = i + 1
        ColDAT(i).setProperty("BUNRUICD", "小分類ｺｰﾄﾞ", 80, ColData.TYPES.str, True, False, False)
        i = i + 1
        ColDAT(i).setProperty("KID", "工事項目ｺｰﾄﾞ", 80, ColData.TYPES.str, True, False, False)
        i = i + 1

        '内訳内容の敷き作成
        ReDim Preserve ColDAT(i - 1)

        Dim dtMAINDT As DataTable = New DataTable

        Try
            Dim dtKOUMOKU As DataTable = New DataTable
            ' Both arrays stay parallel to ColDAT in definition order: one holds each column's
            ' GetColText string and the other its name.
            Dim colnamestr(ColDAT.Length - 1) As String
            Dim colnamestr2(ColDAT.Length - 1) As String
            For i = 0 To ColDAT.Length - 1
                dtKOUMOKU.Columns.Add(ColDAT(i).COLNAME)
                colnamestr(i) = ColDAT(i).GetColText
                colnamestr2(i) = ColDAT(i).COLNAME
            Next

            Dim datestr As String = ""
            Dim daystr As String = ""

            For i = 0 To mainDR.Length - 1
                ' ImportRow matches columns by name, so fields of mainDR not defined above are
                ' dropped, and defined columns missing from the source stay empty.
                dtKOUMOKU.ImportRow(mainDR(i))
            Next

            PTS.GridBind(dtKOUMOKU, DG, colnamestr, isSELUSE, True, colnamestr2, isDELUSE, False, True)

        Catch ex As Exception
            PTS.ShowMsg(MsgType.FreeError, _
                        ex.Message, _
                        "日報データ取得エラー", "", "")
            PTS.SaveLog(ex.ToString)
        End Try


    End Sub

    ''' <summary>
    ''' The result is SubmitHojoTBL's result for dt, returned unchanged.
    ''' </summary>
    Public Function SetHOJO_Web(ByVal dt As DataTable) As Boolean
        Dim tmpdatestr As String = ""
        Dim tmppara As String = ""
        Dim upDt As String = Now.ToString("yyyyMMdd")
        Dim RTN As Boolean = False

        RTN = SubmitHojoTBL(dt)
        Return RTN
    End Function

    '*****************************************************************************
    '　機能：英語文字列をローマ字の「ひらがな」表記に変換して返す関数
    '　引数：ARG1 ⇒ KeyEventArgsオブジェクト
    '　　　：ARG2 ⇒ 前回呼び出し時のKeyEventArgsオブジェクト配列
    '　戻値：String ⇒ 日本語に変換した文字列
    '*****************************************************************************
    Public Function GetFurigana(ByVal e As KeyEventArgs, ByVal e2() As KeyEventArgs) As String
        'イベント e に入ってくる KeyCode の数値をメモ書き(抜粋)
        'A…65、B…66、C…67、D…68、E…69
        'F…70、G…71、H…72、I…73、J…74
        'K…75、L…76、M…77、N…78、O…79
        'P…80、Q…81、R…82、S…83、T…84
        'U…85、V…86、W…87、X…88、Y…89
        'Z…90 

        Dim rKana As String = "" '取得したカナ（ひらがな）

        ' Only the first key of a word is converted; when e2(0) already holds a key, the result is
        ' an empty string. e2 must have at least one element.
        If (e2(0) Is Nothing) Then
            '1文字目
            Select Case e.KeyCode
                ' The five vowel keys map straight to their hiragana.
                Case Keys.A : rKana = "あ"
                Case Keys.I : rKana = "い"
                Case Keys.U : rKana = "う"
                Case Keys.E : rKana = "え"
                Case Keys.O : rKana = "お"
                ' Any other key returns its numeric key code as text, e.g. B gives "66".
                Case Else : rKana = e.KeyValue
            End Select

        End If

        '返却
        Return rKana

    End Function

    '-----------------------------------------------------------------------------
    '　機能：個々でまだ表示されていないMDI子画面の場合新規にオープンし、表示済みならアクティブにする
    '　引数：MdiForm ⇒ MDI親画面、ChildForm ⇒ 表示する子画面
    '　戻値：なし
    '-----------------------------------------------------------------------------
    Public Sub ShowNewForm(ByVal MdiForm As System.Windows.Forms.Form, ByRef ChildForm As System.Windows.Forms.Form)
        ' 画面表示されているか調べる
        For Each ChildTarget As System.Windows.Forms.Form In MdiForm.MdiChildren
            ' Forms are matched by Name, not by instance, so a second form object with the same
            ' name is not shown. The open one is maximized and brought forward instead.
            If ChildTarget.Name = ChildForm.Name Then
                ' 表示されていればアクティブにして終了する
                ChildTarget.WindowState = FormWindowState.Maximized
                ChildTarget.Activate()
                Exit Sub
            End If
        Next

        ' 開かれていなければ新規オープン
        Try '【2008/04/30】下記3行をTry処理の中にいれました。
            ChildForm.MdiParent = MdiForm
            ' The counter is raised before Show, so it stays raised even if showing fails and the
            ' form is closed in the handler.
            MDIMain.m_ChildFormNumber = MDIMain.m_ChildFormNumber + 1
            'FormLoad中のサイズ変更が画面上に表示されないよう制御
            ChildForm.Visible = False
            ' Maximize is set before Show, so the form first appears at full size.
            ChildForm.WindowState = FormWindowState.Maximized
            ChildForm.Show()

        Catch ex As Exception
            PTS.ShowMsg(MsgType.FreeError, _
                        ex.Message, _
                        "フォームオープンエラー", "", "")
            '新規オープンに失敗した場合
            ChildForm.Close() '一旦閉じる
        Finally
        End Try

    End Sub


    ''' <summary>
    ''' Returns TANKA × FUZOKUR × ZATUZAIR + ROUMU × SURYOR with no rounding. Example: TANKA 1000,
    ''' FUZOKUR 1.1, ZATUZAIR 1.05, ROUMU 2000 and SURYOR 0.5 give 1155 + 1000 = 2155. A rate of 1
    ''' leaves its part unchanged, and a rate of 0 removes it.
    ''' </summary>
    Public Function GetCalTanka2(ByVal TANKA As Decimal, ByVal ROUMU As Decimal, _
                            ByVal SURYOR As Decimal, ByVal FUZOKUR As Decimal, _
                            ByVal ZATUZAIR As Decimal) As Decimal
        Dim CleanSuryoK As Decimal = 0
        Dim CalTankaK As Decimal = 0
        Dim RoumuTotal As Decimal = 0
        Dim FuzokuRitu As Decimal
        Dim ZatuzaiRitu As Decimal

        '単価計算
        CleanSuryoK = SURYOR
        Dim Total As Decimal = 0
        CalTankaK = ROUMU * CleanSuryoK
        Dim CalTankaR As Decimal = 0
        Dim KikiTotal As Decimal = 0
        Dim ZatuzaiTotal As Decimal = 0
        CalTankaR = TANKA
        FuzokuRitu = FUZOKUR
        CalTankaR = CalTankaR * FuzokuRitu
        ZatuzaiRitu = ZATUZAIR
        CalTankaR = CalTankaR * ZatuzaiRitu

        Total = CalTankaR + CalTankaK
        Return Total
    End Function

    ''' <summary>
    ''' Sums the labour cost of the rows in dt, which must carry MODES, CHK, CALID, SURYO, WARIMASI
    ''' and TANKA. A row counts only when its MODES is "B" and either its CHK is "1" or it is the
    ''' table's single row. SURYO, WARIMASI and TANKA are read through PTS.CKanmaDEC with
    ''' MARUMEKETA.S3, and non-numeric values stay 0.
    ''' </summary>
    Public Function CAL_ROUMU(ByVal dt As DataTable, ByVal CALMODE As CALMODE) As Decimal
        Dim roumuTotal As Decimal = 0
        Dim blnS As Boolean = False
        For a = 0 To dt.Rows.Count - 1
            Dim dr As DataRow = dt.Rows(a)
            Dim MODE As String = dr("MODES").ToString
            Dim CHK As String = dr("CHK").ToString '件数カウント
            Dim IID As String = dr("CALID").ToString


            blnS = False
            ' A one-row table counts its row whatever CHK holds.
            If CHK = "1" Or dt.Rows.Count = 1 Then
                blnS = True
            Else
                blnS = False
            End If

            '労務計算
            If blnS = True And MODE = "B" Then
                Dim Suryoroumu As Decimal = 0
                Dim roumuT As Decimal = 0
                Dim Sagyouryou As Decimal = 0

                If IsNumeric(dr("SURYO").ToString) Then
                    Suryoroumu = PTS.CKanmaDEC(dr("SURYO").ToString, "", MARUMEKETA.S3, MARUME.HALF)
                End If
                If IsNumeric(dr("WARIMASI").ToString) Then
                    Sagyouryou = PTS.CKanmaDEC(dr("WARIMASI").ToString, "", MARUMEKETA.S3, MARUME.HALF)
                End If
                If IsNumeric(dr("TANKA").ToString) Then
                    roumuT = PTS.CKanmaDEC(dr("TANKA").ToString, "", MARUMEKETA.S3, MARUME.HALF)
                End If
                ' A zero TANKA falls back to the TANKA of the _dtRoumu row whose IID equals CALID.
                ' If there is no such row, if _dtRoumu has fewer than four columns, or if the
                ' value is non-numeric, roumuT stays 0.
                If roumuT = 0 Then
                    '単価０の場合標準単価をかける
                    Dim KEISU As Decimal = 0
                    If Not _dtRoumu Is Nothing AndAlso _dtRoumu.Columns.Count > 3 Then '【2008/04/30】
                        Dim drs() As DataRow
                        drs = _dtRoumu.Select("IID='" & IID & "'")
                        If drs.Length > 0 Then
                            If IsNumeric(drs(0)("TANKA").ToString) Then
                                KEISU = PTS.CKanmaDEC(drs(0)("TANKA").ToString, "", MARUMEKETA.S3, MARUME.HALF)
                            End If
                        End If
                    End If
                    roumuT = KEISU
                End If
                '計算マスタ合計のポイントで計算方法を決定
                If CALMODE = CALMODE.ALL Then
                    '【2008/04/30】計算マスタ情報がある場合計算方法を参照する
                    '・roumuT掛ける数量の他、数量掛ける作業量掛けるroumuTで計算する
                    roumuTotal = roumuTotal + (CDec(PTS.CKanmaDEC(Suryoroumu, roumuT, MARUMEKETA.S3, MARUME.HALF)) + _
                                CDec(PTS.CKanmaDEC(PTS.CKanmaDEC(Suryoroumu, roumuT, MARUMEKETA.S3, MARUME.HALF), Sagyouryou, MARUMEKETA.S3, MARUME.HALF)))
                Else
                    '上記以外は標準の計算方法で計算する
                    roumuTotal = roumuTotal + CDec(PTS.CKanmaDEC(Suryoroumu, roumuT, MARUMEKETA.S3, MARUME.HALF))
                End If

            End If
        Next

        ' With CALMODE.ALL, each counted row adds its SURYO and TANKA term plus that term combined
        ' with WARIMASI. Any other mode adds only the first term, so WARIMASI is then ignored.
        Return roumuTotal
    End Function

    ''' <summary>
    ''' Sums additional charges from dtTUIKA, which must carry CHK, SURYO, WARIMASI, TANKA, CALID
    ''' and MODES. With IDX -1, every row whose CHK is "1" is added. With IDX 0 or more, only that
    ''' row is computed, whatever its CHK. Any other negative value, or an index past the last row,
    ''' returns 0.
    ''' </summary>
    Public Function GetCalTuika(ByVal dtTUIKA As DataTable, ByVal MotoGoukei As Decimal, ByVal IDX As Integer) As Decimal
        Dim KisyuTotal As Decimal = 0 '【2008/04/30】
        Dim DMYTOTAL As Decimal = 0 '【2008/04/30】
        Dim KeishahiTotal As Decimal = 0 '【2008/04/30】


        Dim SuryoK As Decimal = 0
        Dim WARIMASIR As Decimal
        Dim GOUKEI As Decimal = 0
        Dim TUIKAMODE As String '【2008/04/30】
        Dim CalID As String
        Dim TANKA As Decimal
        For i1 = 0 To dtTUIKA.Rows.Count - 1
            If (IDX >= 0 AndAlso IDX = i1) Or _
                (IDX = -1) Then
                '全体数計算時
                If IDX = -1 And Not dtTUIKA.Rows(i1)("CHK").ToString = "1" Then
                    Continue For
                End If

                ' The defaults are quantity 1, rate 1 and price 0. Values are parsed with CDec,
                ' without the PTS rounding used in the other methods.
                SuryoK = 1
                WARIMASIR = 1
                TANKA = 0

                'カスタムマスタ
                If IsNumeric(dtTUIKA.Rows(i1)("SURYO").ToString) Then
                    SuryoK = CDec(dtTUIKA.Rows(i1)("SURYO").ToString)
                End If

                If IsNumeric(dtTUIKA.Rows(i1)("WARIMASI").ToString) Then
                    WARIMASIR = CDec(dtTUIKA.Rows(i1)("WARIMASI").ToString)
                End If

                If IsNumeric(dtTUIKA.Rows(i1)("TANKA").ToString) Then
                    TANKA = CDec(dtTUIKA.Rows(i1)("TANKA").ToString)
                End If
                CalID = dtTUIKA.Rows(i1)("CALID").ToString
                ' A row with a CALID but no price takes the TANKA of the master row with that IID,
                ' read through GetMasterDATA_ID.
                If CalID <> "" And TANKA = 0 Then
                    '標準マスタ
                    Dim dt As DataTable = New DataTable
                    dt = GetMasterDATA_ID(CalID)
                    '仮処理
                    Dim drs() As DataRow
                    drs = dt.Select("IID='" & CalID & "'")
                    If drs.Length > 0 Then
                        If IsNumeric(drs(0)("TANKA").ToString) Then
                            TANKA = CDec(drs(0)("TANKA").ToString)
                        End If
                    End If
                End If

                ' If the price is still 0, it becomes MotoGoukei, so the charge is figured on the
                ' base total. Example: WARIMASI 0.1, no price, MotoGoukei 50000 and mode "T" pass
                ' 0.1 and 50000 to PTS.CKanmaDEC.
                If TANKA = 0 Then
                    TANKA = MotoGoukei '材料データ
                Else
                    '追加単価
                End If

                TUIKAMODE = dtTUIKA.Rows(i1)("MODES").ToString '【2008/04/30】
                ' Mode "T" ignores SURYO and pairs the rate with the price. Other modes pair SURYO
                ' with the price times the rate.
                Select Case TUIKAMODE
                    Case "T" '【2008/04/30】

                        GOUKEI = GOUKEI + PTS.CKanmaDEC(WARIMASIR, TANKA, MARUMEKETA.S3, MARUME.HALF)

                    Case Else
                        GOUKEI = GOUKEI + PTS.CKanmaDEC(SuryoK, TANKA * WARIMASIR, MARUMEKETA.S3, MARUME.HALF)
                End Select

                ' With IDX 0 or more, the loop stops after the requested row.
                If IDX >= 0 Then
                    '外部からの呼び出し
                    Exit For
                End If
            End If
        Next
        Return GOUKEI
    End Function

    ''' <summary>
    ''' Returns Idx random characters drawn from the cryptographic generator. An Idx of 0 or less
    ''' returns an empty string.
    ''' </summary>
    Public Function HashMake(ByVal Idx As Integer) As String
        Dim I As Integer

        Dim TMPCODE As String = ""
        Dim iRet As Integer
        Dim buf(3) As Byte
        Using rng As New System.Security.Cryptography.RNGCryptoServiceProvider()
            For I = 1 To Idx
                Do While True
                    rng.GetBytes(buf)
                    ' The value is 48 plus the remainder by 74, so it lies from 48 to 121. Values
                    ' 58 to 64 and 91 to 96 are drawn again, which leaves digits, A to Z and a to
                    ' y. For example, 60 is rejected and a new draw is made.
                    iRet = CInt(BitConverter.ToUInt32(buf, 0) Mod 74UI) + 48
                    Select Case iRet
                        Case 58 To 64
                        Case 91 To 96
                        Case Else
                            TMPCODE = TMPCODE & Chr(iRet)
                            Exit Do
                    End Select
                Loop
            Next
        End Using

        Return TMPCODE
    End Function


    ''' <summary>
    ''' Refreshes the cached _dtHOJO with the rows read from _HOJO_DB that match strExpr. strExpr
    ''' serves both as the SQL WHERE text and as a DataTable.Select filter, so it must be valid in
    ''' both. Nothing changes unless the query reply is exactly "OK".
    ''' </summary>
    Public Sub HojoCheck(ByVal strExpr As String)

        Dim WDt As DataTable = New DataTable
        Dim a As Integer
        Dim strSQL As String = ""
        Dim ErrMSg As String = ""

        strSQL = "SELECT " & _HOJO_DB & " WHERE " & strExpr & " ORDER BY AUTONO"
        WDt = QueryDTData(strSQL, ErrMSg)
        If ErrMSg <> "OK" Then
            Exit Sub
        End If

        Dim drs() As DataRow
        ' The local ROWNO, DELMARK and CHG columns are added only when the reply has more than
        ' three columns.
        If WDt.Columns.Count > 3 Then
            WDt.Columns.Add("ROWNO")
            WDt.Columns.Add("DELMARK")
            WDt.Columns.Add("CHG")
        End If

        ' When the cache has rows, the matching rows are removed before the fresh ones are
        ' imported. This keeps a refreshed row from appearing twice and drops rows that no longer
        ' match on the server.
        If _dtHOJO.Rows.Count > 0 Then
            '更新されたデータを更新する
            drs = _dtHOJO.Select(strExpr)
            For a = 0 To drs.Length - 1
                _dtHOJO.Rows.Remove(drs(a))
            Next

            For a = 0 To WDt.Rows.Count - 1
                _dtHOJO.ImportRow(WDt.Rows(a))
            Next

        Else
            ' An empty cache whose schema has more than three columns keeps its columns and
            ' imports the rows by name. Otherwise the cache is replaced by a copy of the query
            ' result, columns included.
            If _dtHOJO.Columns.Count > 3 Then
                '自登録データがあれば追加する
                For a = 0 To WDt.Rows.Count - 1
                    _dtHOJO.ImportRow(WDt.Rows(a))
                Next

            Else
                '無ければコピーする
                _dtHOJO = WDt.Copy
            End If
        End If

    End Sub

End Module
