''' <summary>
''' マスターファイル取り込み：項目名称ファイル（isBUNRUI = True、見出し BUNRUI）または材料データファイル（False、見出し ZMASTER）。
''' ファイルの読込と登録は frmAdd_OYA の追加データ登録（SetMasterData）で行う。
''' </summary>
Public Class frmImport

    ''' <summary>
    ''' True imports item names into _Bunrui_DB; False imports material data into _Master_DB. Set it
    ''' before the form loads, because Load picks the title from it.
    ''' </summary>
    Public Property isBUNRUI As Boolean

    Private Sub frmImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If isBUNRUI Then
            Me.Text = "マスターファイル取り込み（項目名称ファイル）"
        Else
            Me.Text = "マスターファイル取り込み（材料データファイル）"
        End If
        ' With automatic columns off, the grid shows only the columns already defined on it.
        Me.dgLAST.AutoGenerateColumns = False
        BindRoot()
    End Sub

    'ファイル指定
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        ImportFile(OpenFileDialog1.FileName)
    End Sub

    'ファイル取り込み
    Friend Sub ImportFile(ByVal fileName As String)
        ' This instance is used only to run SetMasterData; it is never shown and is disposed right
        ' after.
        Dim frm As New frmAdd_OYA
        If isBUNRUI Then
            frm.SetMasterData(fileName, _Bunrui_DB)
        Else
            frm.SetMasterData(fileName, _Master_DB)
        End If
        frm.Dispose()
        '材料の控えは捨てて、次に使うときにサーバーから読み直す
        _dtMASTER = New DataTable
        ' Reloading clears all three lists so they show the categories after the import.
        BindRoot()
    End Sub

    '大分類リスト（_dtBUNRUI を読み直す）
    Private Sub BindRoot()
        Dim ERRMsg As String = ""
        ' AUTONO>0 reads every registered row. The shared _dtBUNRUI is replaced, not merged.
        _dtBUNRUI = QueryDTData("SELECT " & _Bunrui_DB & " WHERE AUTONO>0", ERRMsg)
        lstROOT.Items.Clear()
        lstBUNRUI.Items.Clear()
        Me.dgLAST.DataSource = Nothing
        ' Rows with ROOTNO above 0, compared as strings, form the top-level list, shown as
        ' ROOTNO:OYANAME.
        For Each dr As DataRow In _dtBUNRUI.Select("ROOTNO>'0'", "ROOTNO")
            lstROOT.Items.Add(dr("ROOTNO").ToString & ":" & dr("OYANAME").ToString)
        Next
    End Sub

    '小分類リスト
    Private Sub lstROOT_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstROOT.SelectedIndexChanged
        lstBUNRUI.Items.Clear()
        Me.dgLAST.DataSource = Nothing
        If lstROOT.SelectedIndex <= -1 Then Exit Sub
        ' The part before the colon is the root number, matched against the OYAID of subcategory
        ' rows.
        Dim ROOTNO As String = lstROOT.SelectedItem.ToString.Split(":")(0)
        For Each dr As DataRow In _dtBUNRUI.Select("OYAID='" & ROOTNO.Replace("'", "''") & "'", "BUNRUICD")
            lstBUNRUI.Items.Add(dr("BUNRUICD").ToString & ":" & dr("NAMAE").ToString)
        Next
    End Sub

    '材料リスト
    Private Sub lstBUNRUI_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstBUNRUI.SelectedIndexChanged
        If lstBUNRUI.SelectedIndex <= -1 Then Exit Sub
        ' The subcategory code and its parent root number together select the materials shown.
        Me.dgLAST.DataSource = GetMasterDATA(lstBUNRUI.SelectedItem.ToString.Split(":")(0), lstROOT.SelectedItem.ToString.Split(":")(0))
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
