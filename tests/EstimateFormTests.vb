Imports System.Reflection
Imports eGyomuSys

''' <summary>
''' 見積り側のフォーム：表紙データ（frmHyoushi2）、補助項目追加（frmHOJOGenkaAdd）、拡大グリッド（frmDG）の反映。
''' </summary>
Public Class EstimateFormTests

    <Fact>
    Public Sub Hyoushi_SavedAndReadBack()
        StartServer()
        Exec("SELECT JISHAM WHERE IID='001'", _dtJISHA)
        Exec("SELECT TSAKIM WHERE AUTONO>0", _dtTSAKIM)
        _SagyoKenmeiID = "H7" : _SagyoKenmeiEDA = "01" : _SagyoKenmei = "表紙テスト件名"

        Dim frm As New frmHyoushi2
        frm.Show()
        Assert.Equal("1", frm.txtHNO.Text)
        frm.txtKINGAKU.Text = "100000"
        frm.txtNEBIKI.Text = "5000"
        frm.txtAITETANTO.Text = "山田様"
        CallPrivate(frm, "btnADD_Click")
        frm.Close()

        '別に開いた画面で読み込む（次の番号は 2）
        Dim frm2 As New frmHyoushi2
        frm2.Show()
        Assert.Equal("2", frm2.txtHNO.Text)
        frm2.txtHNO.Text = "1"
        CallPrivate(frm2, "btnSEL_Click")
        Assert.Equal("山田様", frm2.txtAITETANTO.Text)
        Assert.Equal("表紙テスト件名", frm2.txtNAME.Text)
        frm2.Close()

        '見積り表の HS 行（GetMainData の読む形）と、件名選択・一覧表が読む列
        Dim dtHS As DataTable = GetMainData(AddMode.HYOUSHI, "H7", "01", Nothing)
        Assert.Equal("1", dtHS.Rows(0)("HYOUSHINO"))
        Assert.Equal("5000", dtHS.Rows(0)("NEBIKI"))
        Dim dt As DataTable = Nothing
        Exec("SELECT HYOUSHIM WHERE KENMEIID='H7' AND KENMEIEDA='01'", dt)
        Assert.Equal(Today.ToString("yyyyMMdd"), dt.Rows(0)("MDATE"))
        Assert.Equal("S3", dt.Rows(0)("SURYOKETA"))
    End Sub

    <Fact>
    Public Sub HojoAdd_RowLandsInHojotblAndDtHojo()
        StartServer()
        _dtHOJO = New DataTable
        Dim frm As New frmHOJOGenkaAdd
        frm.ZMASTER_ID = "Z7001"
        frm.ROOT_NO = "7"
        frm.BUNRUI_CD = "71"
        frm.HOJOTBL = _dtHOJO
        frm.Show()
        frm.cmbMODES.SelectedIndex = 1   'B:労務費
        frm.txtTNAME.Text = "電工"
        frm.txtSURYO.Text = "0.5"
        frm.txtTANKA.Text = "20000"
        CallPrivate(frm, "btnADD_Click")

        Assert.Same(_dtHOJO, frm.HOJOTBL)
        Dim dr() As DataRow = _dtHOJO.Select("OYAID='Z7001'")
        Assert.Single(dr)
        Assert.Equal("3", dr(0)("HANI"))
        '見積りフォームの読み方では労務費の表に入る
        Dim dtB As New DataTable, dtT As New DataTable, dtF As New DataTable
        Bind_HOJO_DT("", "Z7001", "71", "7", dtB, dtT, dtF)
        Assert.Equal("電工", dtB.Rows(0)("TNAME"))
        frm.Close()
    End Sub

    <Fact>
    Public Sub FrmDG_WriteBackReachesMitumori()
        StartServer()
        Dim frm As New frmMITUMORI2
        CallPrivate(frm, "Button6_Click")
        Dim fi As FieldInfo = GetType(frmMITUMORI2).GetField("frmD", BindingFlags.Instance Or BindingFlags.NonPublic)
        Dim frmD As frmDG = CType(fi.GetValue(frm), frmDG)
        Dim dt As New DataTable
        frmD.DT = dt
        CallPrivate(frmD, "btnADD_Click")
        Assert.Same(dt, GetType(frmMITUMORI2).GetField("_dtMain", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm))
        frmD.Close()
    End Sub

End Class
