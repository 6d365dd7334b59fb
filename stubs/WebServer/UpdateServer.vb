' ベンダーの更新サーバー（pgupdate）の代わり：patchupdate.exe のダウンロード用サインイン（userCheck.aspx）、
' 更新フォルダのファイル一覧（dldata2.pt2）と、クライアントが復号するブロック形式の各ファイル（<名前>.pt2）。
Module UpdateServer

    ''' <summary>userCheck.aspx：読めるユーザー（フリーユーザーを含む）なら "1*OK*&lt;ダウンロード先&gt;*"。</summary>
    Function UserCheck(ByVal id As String, ByVal baseUrl As String) As String
        If ReadUser(id) Is Nothing Then Return "0*NG*"
        Return "1*OK*" & baseUrl & "*"
    End Function

    ''' <summary>dldata2.pt2：1 ファイル 1 行、名前（. は _）・パス・更新日時 yyyyMMddHHmmss・サイズのタブ区切り。</summary>
    Function FileList(ByVal folder As String) As String
        If Not Directory.Exists(folder) Then Return Nothing
        Return String.Join(vbCrLf, From f In New DirectoryInfo(folder).GetFiles() Order By f.Name
                                   Select f.Name.Replace(".", "_") & vbTab & f.Name & vbTab & f.LastWriteTime.ToString("yyyyMMddHHmmss") & vbTab & f.Length)
    End Function

    ''' <summary>&lt;名前&gt;.pt2：ファイルを 40952 バイトずつ BMakeCrypt したブロック（8 バイトのヘッダー＋本体）を続けたもの。</summary>
    Function BlockFile(ByVal folder As String, ByVal name As String) As Byte()
        If Not Directory.Exists(folder) Then Return Nothing
        Dim f = New DirectoryInfo(folder).GetFiles().FirstOrDefault(Function(x) (x.Name.Replace(".", "_") & ".pt2").ToLower() = name)
        If f Is Nothing Then Return Nothing
        Dim dat() As Byte = File.ReadAllBytes(f.FullName)
        Dim ms As New MemoryStream
        Dim pos As Integer = 0
        Do
            Dim piece(Math.Min(40952, dat.Length - pos) - 1) As Byte
            Array.Copy(dat, pos, piece, 0, piece.Length)
            Dim blk() As Byte = PTS.BMakeCrypt(piece, False)
            ms.Write(blk, 0, blk.Length)
            pos += piece.Length
        Loop While pos < dat.Length
        Return ms.ToArray()
    End Function

End Module
