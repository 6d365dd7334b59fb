' Defines shared row and column shapes, the mode enumerations, and two loaders that read detail
' rows for a KENMEIID/KENMEIEDA pair from a store named "MITU_" & ID & "-" & EDA through
' pubModule.QueryDTData. MainData is an all-string row; its constructor seeds KID and HOJOMODE
' from an AddMode. ColData holds one grid column's settings and turns them into a comma-joined
' text line. GetMainData splits rows by KID: MITUMORI keeps every row except KK and HS, while
' HYOUSHI and KOUJI copy HS or KK rows into tables with their own column names, either from a
' query or from a table the caller already holds. GetMainDT runs the query without the KID filter,
' with the same create-and-retry step when the query reports ERR051.
Partial Module pubModule
    ''' <summary>
    ''' One detail row with every column held as a string, so numeric fields such as SURYO, TANKA
    ''' and KINGAKU keep whatever text they were given and need converting before any arithmetic.
    ''' </summary>
    Public Structure MainData
        Public KENMEIID As String
        Public KENMEIEDA As String
        Public KID As String
        Public ROOTNO As String
        Public BUNRUICD As String
        Public ZID As String
        Public NAMAE As String
        Public KIKAKU As String
        Public SURYO As String
        Public TANI As String
        Public TANKA As String
        Public KINGAKU As String
        Public VIEWNO As String
        Public BIKOU As String
        Public HOJOMODE As String
        Public TMPNO As String
        Public RITSU As String
        Public VIEWTANKA As String
        Public VIEWKINGAKU As String
        Public GENKA As String
        Public GENKAR As String
        Public URINE As String
        Public URINER As String
        Public SSURYO As String
        Public SURYOR As String
        Public PLUSTANKA As String
        Public SHAIN As String
        Public DELMARK As String
        Public YOBI1 As String
        Public YOBI2 As String
        Public RO As String
        Public BU As String
        Public HO As String
        Public H1 As String
        Public H2 As String
        Public H3 As String
        Public ROWNO As String
        Public INDATE As String
        Public UDATE As String
        ''' <summary>
        ''' Stores ID and EDA as the row's key, then derives KID and HOJOMODE from MODE; for example
        ''' New(AddMode.KOUJI, "100", "1") gives KID = "KK" and HOJOMODE = "KK", while
        ''' AddMode.MITUMORI falls to Case Else and leaves both as "".
        ''' </summary>
        Public Sub New(ByVal MODE As AddMode, ByVal ID As String, ByVal EDA As String)
            Me.KENMEIID = ID
            Me.KENMEIEDA = EDA

            Select Case MODE
                Case AddMode.KOUJI
                    Me.KID = "KK"
                    Me.HOJOMODE = "KK"
                Case AddMode.HYOUSHI
                    Me.KID = "HS"
                    Me.HOJOMODE = "HS"
                Case Else
                    Me.KID = ""
                    Me.HOJOMODE = ""
            End Select
            ' Every remaining field is set to "" because string members of a Structure otherwise
            ' start as Nothing, and code that concatenates or compares them would then see Nothing
            ' instead of an empty string.
            ROOTNO = ""
            BUNRUICD = ""
            ZID = ""
            NAMAE = ""
            KIKAKU = ""
            SURYO = ""
            TANI = ""
            TANKA = ""
            KINGAKU = ""
            VIEWNO = ""
            BIKOU = ""
            TMPNO = ""
            RITSU = ""
            VIEWTANKA = ""
            VIEWKINGAKU = ""
            GENKA = ""
            GENKAR = ""
            URINE = ""
            URINER = ""
            SSURYO = ""
            SURYOR = ""
            PLUSTANKA = ""
            SHAIN = ""
            DELMARK = ""
            YOBI1 = ""
            YOBI2 = ""
            RO = ""
            BU = ""
            HO = ""
            H1 = ""
            H2 = ""
            H3 = ""
            ROWNO = ""
            INDATE = ""
            UDATE = ""
        End Sub
    End Structure

    Public Enum RunMode
        TEST
        MITUMORI
        FULL
        KANCHO
        GENBA    '現場（ランクからは設定されない）
    End Enum
    '明細行処理モード
    Public Enum sMode
        FUKUGO   '文字列のみそのまま返す
        ROUMU    '工事の場合は、労務費チェックを行う（未満なら返す）
        NOTUSE   '数量/単価/金額が０以下なら、行を返さない
    End Enum
    '計算処理モード（単価基準で計算するか金額にて逆算するか）
    Public Enum CALMODE
        ALL   'すべて計算する
        ROUMU   '工事の場合は、労務人件費を元に計算する
    End Enum
    '保証行モード（内訳項目を取得するとき、どの保証行をもとに取得するか）
    Public Enum HOJOMODE
        GENKA   '現場行(工事モード)から取得
        MOTONE  '標準金額より取得
        URINE   '売値科目より取得
    End Enum
    '集計モード
    Public Enum _ShuKeiMode
        NO     '集計なし
        BETU   '小分類ごとの集計
        MEISAI '集計あり（見出し有り）
        SHUKEI '集計のみ
        LAST   '最後の小計
    End Enum
    '明細画面の処理モード
    Public Enum AddMode
        MITUMORI = 0
        KOUJI = 1
        HYOUSHI = 2
    End Enum
    ''' <summary>
    ''' Settings for one grid column; setProperty fills most fields and GetColText turns them into a
    ''' single comma-separated line.
    ''' </summary>
    Public Structure ColData '一列のデータ
        Public COLNAME As String
        Public HeaderText As String
        Public ColWidth As Integer
        Public Enum TYPES
            int
            singles
            str
            strRight
        End Enum
        Public colType As TYPES
        Public COLID As String
        Public colNo As Integer
        Public colReadOnly As Boolean
        Public colVisible As Boolean
        Public colAutoWidth As Boolean
        ''' <summary>
        ''' COLID and colNo are not touched here, so they keep their previous values (Nothing and 0
        ''' on a fresh structure); the three flags default to editable, visible and fixed width when
        ''' omitted.
        ''' </summary>
        Public Sub setProperty(ByVal cname As String, ByVal header As String, ByVal cwidth As Integer, ByVal cotype As TYPES, Optional ByVal isReadOnly As Boolean = False, Optional ByVal isVisible As Boolean = True, Optional ByVal isAutoWidth As Boolean = False)
            Me.COLNAME = cname
            Me.HeaderText = header
            Me.ColWidth = cwidth
            Me.colType = cotype
            Me.colReadOnly = isReadOnly
            Me.colVisible = isVisible
            Me.colAutoWidth = isAutoWidth
        End Sub
        ''' <summary>
        ''' Builds "header,width,typeCode,readOnly,visible,autoWidth"; for example HeaderText
        ''' "Name", width 120, type str and default flags give "Name,120,M,False,True,False",
        ''' because &amp; writes Booleans as True/False; COLNAME, COLID and colNo are not included.
        ''' </summary>
        Public Function GetColText() As String
            Dim ret As String
            ret = Me.HeaderText & "," & Me.ColWidth
            Select Case Me.colType
                Case TYPES.strRight
                    ret &= ",W"
                Case TYPES.int
                    ret &= ",I"
                Case TYPES.singles
                    ret &= ",S"
                Case Else
                    ret &= ",M"
            End Select
            ret &= "," & Me.colReadOnly
            ret &= "," & Me.colVisible
            ret &= "," & Me.colAutoWidth
            Return ret
        End Function

    End Structure
    ''' <summary>
    ''' Returns a DataTable for one mode: MITUMORI keeps the queried or supplied rows as they are,
    ''' minus KID KK and HS; HYOUSHI and KOUJI build a new string-column table and copy HS or KK
    ''' rows into it field by field. When DT_Moto is given, no query runs and only its rows are
    ''' used.
    ''' </summary>
    Public Function GetMainData(ByVal AD As AddMode, ByVal KENMEIID As String, ByVal KENMEIEDA As String, ByVal DT_Moto As DataTable) As DataTable
        Dim rTbl As New DataTable
        Dim rssql As String = ""
        Dim ret As String = ""
        Dim DT_Tmp As New DataTable
        Dim DT_ID As New DataTable
        Dim DRS_Moto() As DataRow
        Dim DRS_Kouji() As DataRow
        Dim DRS_Kei() As DataRow
        Dim RK As DataRow
        Select Case AD
            Case AddMode.MITUMORI 'WFKN
                ' With no table supplied, the rows come from the store; the query text is put
                ' together by plain concatenation, with KENMEIID and KENMEIEDA joined by a hyphen.
                If DT_Moto Is Nothing Then
                    rssql = "SELECT MITU_" & KENMEIID & "-" & KENMEIEDA 'UVIEW名
                    rssql &= " WHERE AUTONO>0 AND (DELMARK IS NULL OR DELMARK='')"
                    rssql &= " AND (KID<>'KK' AND KID<>'HS')"
                    rssql &= " ORDER BY VIEWNO"
                    rTbl = pubModule.QueryDTData(rssql, ret)
                    ' When the message left in ret contains ERR051, the code sends a CREATE
                    ' statement listing the columns and then runs the same SELECT again, so rTbl
                    ' holds the second query's result.
                    If ret.IndexOf("ERR051") > -1 Then
                        ' The column list includes CHG, for which MainData has no field, and it is
                        ' the same list GetMainDT uses, so the two must change together.
                        rssql = "CREATE MITU_" & KENMEIID & "-" & KENMEIEDA
                        rssql &= " KID,ROOTNO,BUNRUICD,ZID,NAMAE,KIKAKU,SURYO,TANI,TANKA,KINGAKU,VIEWTANKA,VIEWKINGAKU,VIEWNO,BIKOU"
                        rssql &= ",HOJOMODE,TMPNO,RITSU"
                        rssql &= ",GENKA,GENKAR,URINE,URINER,SSURYO,SURYOR"
                        rssql &= ",PLUSTANKA,SHAIN,DELMARK"
                        rssql &= ",YOBI1,YOBI2,CHG,INDATE,UDATE"
                        rssql &= ",RO,BU,HO,H1,H2,H3,ROWNO"
                        DT_Tmp = pubModule.QueryDTData(rssql, ret)
                        rssql = "SELECT MITU_" & KENMEIID & "-" & KENMEIEDA 'UVIEW名
                        rssql &= " WHERE AUTONO>0 AND (DELMARK IS NULL OR DELMARK='')"
                        rssql &= " AND (KID<>'KK' AND KID<>'HS')"
                        rssql &= " ORDER BY VIEWNO"
                        rTbl = pubModule.QueryDTData(rssql, ret)
                    End If
                Else
                    ' Clone copies the schema only, and ImportRow then adds each selected row in
                    ' VIEWNO order; unlike the query path, no AUTONO or DELMARK condition is
                    ' applied to the supplied rows.
                    rTbl = DT_Moto.Clone
                    DRS_Moto = DT_Moto.Select("KID<>'KK' AND KID<>'HS'", "VIEWNO")
                    For i As Integer = 0 To DRS_Moto.Length - 1
                        rTbl.ImportRow(DRS_Moto(i))
                    Next

                End If
            Case AddMode.HYOUSHI 'WORK画面
                ' Columns added by name alone are string columns; these names differ from the
                ' source columns, so the loop below decides which source field lands in each.
                rTbl.Columns.Add("AUTONO") '<-ID
                rTbl.Columns.Add("HYOUSHINO")
                rTbl.Columns.Add("MDATE")
                rTbl.Columns.Add("YUKOKGN")
                rTbl.Columns.Add("KOUKIS")
                rTbl.Columns.Add("KOUKIE")
                rTbl.Columns.Add("KOUMOKUUSE")
                rTbl.Columns.Add("KOUMOKU")
                rTbl.Columns.Add("MTANTO")
                rTbl.Columns.Add("CALPAT")
                rTbl.Columns.Add("DECPLACE")
                rTbl.Columns.Add("KINGAKU")
                rTbl.Columns.Add("NEBIKI")
                rTbl.Columns.Add("TSAKICD")
                rTbl.Columns.Add("TSAKI")
                rTbl.Columns.Add("TSAKITANTO")
                rTbl.Columns.Add("CHK1")
                rTbl.Columns.Add("CHK2")
                rTbl.Columns.Add("CHK3")
                rTbl.Columns.Add("CHK4")
                rTbl.Columns.Add("CHK5")
                rTbl.Columns.Add("CHK6")
                rTbl.Columns.Add("CHK7")
                rTbl.Columns.Add("CHK8")
                rTbl.Columns.Add("CHK9")
                rTbl.Columns.Add("CHK10")
                rTbl.Columns.Add("IMG1")
                rTbl.Columns.Add("IMG2")
                rTbl.Columns.Add("SHAIN")
                rTbl.Columns.Add("BIKOU1")
                rTbl.Columns.Add("BIKOU2")
                ' This query has no ORDER BY, so rows come back in whatever order the store
                ' returns them, and Select("") keeps every row.
                If DT_Moto Is Nothing Then
                    rssql = "SELECT MITU_" & KENMEIID & "-" & KENMEIEDA 'UVIEW名
                    rssql &= " WHERE AUTONO>0 AND (DELMARK IS NULL OR DELMARK='')"
                    rssql &= " AND KID='HS'"
                    DT_ID = pubModule.QueryDTData(rssql, ret)
                    DRS_Kouji = DT_ID.Select("")
                Else
                    DRS_Kouji = DT_Moto.Select("KID='HS'", "")
                End If
                ' With no HS rows, Exit Select skips the copy and the caller gets the column
                ' layout with zero rows.
                If DRS_Kouji.Length = 0 Then Exit Select
                ' Each HS row becomes one output row under new names, e.g. HYOUSHINO from ZID,
                ' MDATE from VIEWNO and CHK1 to CHK10 from GENKA through HO; ToString turns DBNull
                ' values into "".
                For i As Integer = 0 To DRS_Kouji.Length - 1
                    RK = rTbl.NewRow
                    RK("AUTONO") = DRS_Kouji(i)("AUTONO").ToString '<-ID
                    RK("HYOUSHINO") = DRS_Kouji(i)("ZID").ToString
                    RK("MDATE") = DRS_Kouji(i)("VIEWNO").ToString
                    RK("YUKOKGN") = DRS_Kouji(i)("TANI").ToString
                    RK("KOUKIS") = DRS_Kouji(i)("ROOTNO").ToString
                    RK("KOUKIE") = DRS_Kouji(i)("BUNRUICD").ToString
                    RK("BIKOU1") = DRS_Kouji(i)("BIKOU").ToString
                    RK("KOUMOKUUSE") = DRS_Kouji(i)("RITSU").ToString
                    RK("KOUMOKU") = DRS_Kouji(i)("TMPNO").ToString
                    RK("MTANTO") = DRS_Kouji(i)("H1").ToString
                    RK("CALPAT") = DRS_Kouji(i)("VIEWTANKA").ToString
                    RK("DECPLACE") = DRS_Kouji(i)("VIEWKINGAKU").ToString
                    RK("KINGAKU") = DRS_Kouji(i)("KINGAKU").ToString
                    RK("NEBIKI") = DRS_Kouji(i)("TANKA").ToString
                    RK("TSAKICD") = DRS_Kouji(i)("SURYO").ToString
                    RK("TSAKI") = DRS_Kouji(i)("NAMAE").ToString
                    RK("TSAKITANTO") = DRS_Kouji(i)("KIKAKU").ToString
                    RK("CHK1") = DRS_Kouji(i)("GENKA").ToString
                    RK("CHK2") = DRS_Kouji(i)("GENKAR").ToString
                    RK("CHK3") = DRS_Kouji(i)("URINE").ToString
                    RK("CHK4") = DRS_Kouji(i)("URINER").ToString
                    RK("CHK5") = DRS_Kouji(i)("SSURYO").ToString
                    RK("CHK6") = DRS_Kouji(i)("SURYOR").ToString
                    RK("CHK7") = DRS_Kouji(i)("PLUSTANKA").ToString
                    RK("CHK8") = DRS_Kouji(i)("RO").ToString
                    RK("CHK9") = DRS_Kouji(i)("BU").ToString
                    RK("CHK10") = DRS_Kouji(i)("HO").ToString
                    RK("IMG1") = DRS_Kouji(i)("YOBI1").ToString
                    RK("IMG2") = DRS_Kouji(i)("YOBI2").ToString
                    RK("BIKOU2") = DRS_Kouji(i)("H2").ToString
                    RK("SHAIN") = DRS_Kouji(i)("SHAIN").ToString
                    rTbl.Rows.Add(RK)
                Next
            ' Same pattern as HYOUSHI but for KID = KK rows, with a shorter column set that also
            ' carries DELMARK and INDATE.
            Case AddMode.KOUJI 'KENMEI
                rTbl.Columns.Add("AUTONO") '<-ID
                rTbl.Columns.Add("IID")
                rTbl.Columns.Add("OYAID")
                rTbl.Columns.Add("NAMAE")
                rTbl.Columns.Add("KINGAKU")
                rTbl.Columns.Add("SHAIN")
                rTbl.Columns.Add("HOJOKINGAKU")
                rTbl.Columns.Add("MODE")
                rTbl.Columns.Add("DELMARK")
                rTbl.Columns.Add("INDATE")
                If DT_Moto Is Nothing Then
                    rssql = "SELECT MITU_" & KENMEIID & "-" & KENMEIEDA 'UVIEW名
                    rssql &= " WHERE AUTONO>0 AND (DELMARK IS NULL OR DELMARK='')"
                    rssql &= " AND KID='KK'"
                    DT_ID = pubModule.QueryDTData(rssql, ret)
                    DRS_Kei = DT_ID.Select("")
                Else
                    DRS_Kei = DT_Moto.Select("KID='KK'", "")
                End If

                '元データがない場合は処理を終了
                If DRS_Kei.Length = 0 Then Exit Select
                ' Field mapping: IID from ZID, OYAID from ROOTNO, HOJOKINGAKU from TANKA and MODE
                ' from TMPNO; the other columns keep their source names.
                For i As Integer = 0 To DRS_Kei.Length - 1
                    RK = rTbl.NewRow
                    RK("AUTONO") = DRS_Kei(i)("AUTONO").ToString '<-ID
                    RK("IID") = DRS_Kei(i)("ZID").ToString
                    RK("OYAID") = DRS_Kei(i)("ROOTNO").ToString
                    RK("NAMAE") = DRS_Kei(i)("NAMAE").ToString
                    RK("KINGAKU") = DRS_Kei(i)("KINGAKU").ToString
                    RK("SHAIN") = DRS_Kei(i)("SHAIN").ToString
                    RK("HOJOKINGAKU") = DRS_Kei(i)("TANKA").ToString
                    RK("MODE") = DRS_Kei(i)("TMPNO").ToString
                    RK("DELMARK") = DRS_Kei(i)("DELMARK").ToString
                    RK("INDATE") = DRS_Kei(i)("INDATE").ToString
                    rTbl.Rows.Add(RK)
                Next
        End Select
        ' For MITUMORI this is the queried or imported table; for the other two modes it is the
        ' built table, which may be empty but always has its columns.
        Return rTbl
    End Function
    ''' <summary>
    ''' Loads every row with AUTONO &gt; 0 and a blank or null DELMARK, ordered by VIEWNO, including
    ''' KK and HS rows, which GetMainData's MITUMORI query leaves out.
    ''' </summary>
    Public Function GetMainDT(ByVal KENMEIID As String, ByVal KENMEIEDA As String) As DataTable
        Dim rTbl As New DataTable
        Dim rssql As String = ""
        Dim ret As String = ""
        Dim DT_Tmp As New DataTable
        rssql = "SELECT MITU_" & KENMEIID & "-" & KENMEIEDA 'UVIEW名
        rssql &= " WHERE AUTONO>0 AND (DELMARK IS NULL OR DELMARK='')"
        rssql &= " ORDER BY VIEWNO"
        rTbl = pubModule.QueryDTData(rssql, ret)
        ' Same ERR051 handling as in GetMainData: send the CREATE statement, then run the SELECT
        ' again and return its result.
        If ret.IndexOf("ERR051") > -1 Then
            rssql = "CREATE MITU_" & KENMEIID & "-" & KENMEIEDA
            rssql &= " KID,ROOTNO,BUNRUICD,ZID,NAMAE,KIKAKU,SURYO,TANI,TANKA,KINGAKU,VIEWTANKA,VIEWKINGAKU,VIEWNO,BIKOU"
            rssql &= ",HOJOMODE,TMPNO,RITSU"
            rssql &= ",GENKA,GENKAR,URINE,URINER,SSURYO,SURYOR"
            rssql &= ",PLUSTANKA,SHAIN,DELMARK"
            rssql &= ",YOBI1,YOBI2,CHG,INDATE,UDATE"
            rssql &= ",RO,BU,HO,H1,H2,H3,ROWNO"
            DT_Tmp = pubModule.QueryDTData(rssql, ret)
            rssql = "SELECT MITU_" & KENMEIID & "-" & KENMEIEDA 'UVIEW名
            rssql &= " WHERE AUTONO>0 AND (DELMARK IS NULL OR DELMARK='')"
            rssql &= " ORDER BY VIEWNO"
            rTbl = pubModule.QueryDTData(rssql, ret)
        End If
        Return rTbl
    End Function
End Module
