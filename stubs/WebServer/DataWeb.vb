' ベンダーの eデータWeb（getdataesys.aspx：補助項目の検索、putdataesys.aspx：補助項目の登録）の代わり。
' 補助項目（HOJOTBL の列＋ IID・ZNAME・ZKIKAKU）は data\hojo.xml（スキーマ付きの DataTable XML）に置く。
Imports System.Collections.Specialized

Module DataWeb

    Private ReadOnly DataFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "hojo.xml")

    ''' <summary>
    ''' getdataesys.aspx：読めるユーザーなら条件に合う行。Z（ﾏｽﾀｰID）・B（小分類）・R（大分類）は HANI の範囲で
    ''' （0 全て、1 ROOTNO、2 BUNRUICD、3 OYAID）、w1 は ZNAME、w2 は ZKIKAKU、w3 は名称・表示名称・説明文・備考に含む語。
    ''' </summary>
    Function Search(ByVal q As NameValueCollection) As Byte()
        Dim dt As DataTable = LoadData()
        Dim res As DataTable = dt.Clone()
        If ReadUser(q("id")) IsNot Nothing Then
            For Each r As DataRow In dt.Rows
                Dim hani As String = r("HANI").ToString()
                If (q("Z") & q("B") & q("R") = "" OrElse hani = "0" OrElse (hani = "1" AndAlso r("ROOTNO").ToString() = q("R")) _
                        OrElse (hani = "2" AndAlso r("BUNRUICD").ToString() = q("B")) OrElse (hani = "3" AndAlso r("OYAID").ToString() = q("Z"))) _
                    AndAlso Has(r, q("w1"), "ZNAME") AndAlso Has(r, q("w2"), "ZKIKAKU") _
                    AndAlso Has(r, q("w3"), "TNAME", "VIEWNAME", "SETU1", "SETU2", "BIKOU") Then res.ImportRow(r)
            Next
        End If
        Return XmlBytes(res)
    End Function

    ''' <summary>putdataesys.aspx：送られた表（スキーマ付き XML）の行に IID を振って data\hojo.xml に加え、"1*OK*&lt;件数&gt;*"。</summary>
    Function Upload(ByVal q As NameValueCollection, ByVal body As Stream) As String
        If ReadUser(q("id")) Is Nothing Then Return "0*NG*"
        Dim up As New DataTable
        Try
            up.ReadXml(body)
        Catch ex As Exception
            Return "0*NG*"
        End Try
        Dim dt As DataTable = LoadData()
        Dim no As Integer = dt.Rows.Cast(Of DataRow)().Select(Function(r) CInt(Val(r("IID").ToString()))).DefaultIfEmpty(0).Max()
        For Each r As DataRow In up.Rows
            Dim nr As DataRow = dt.NewRow()
            For Each c As DataColumn In up.Columns
                If dt.Columns.Contains(c.ColumnName) Then nr(c.ColumnName) = r(c).ToString()
            Next
            no += 1
            nr("IID") = no.ToString()
            dt.Rows.Add(nr)
        Next
        dt.WriteXml(DataFile, XmlWriteMode.WriteSchema)
        Return "1*OK*" & up.Rows.Count & "*"
    End Function

    '語が空なら一致、そうでなければどれかの列が語を含む
    Private Function Has(ByVal r As DataRow, ByVal word As String, ByVal ParamArray cols() As String) As Boolean
        Return word = "" OrElse cols.Any(Function(c) r(c).ToString().Contains(word))
    End Function

    Private Function LoadData() As DataTable
        Dim dt As New DataTable
        dt.ReadXml(DataFile)
        Return dt
    End Function

End Module
