' ベンダーのライセンス認証（usercheck.aspx：ランク、usercheckdt.aspx：購入時の登録情報）の代わり。
' ライセンスの確認は有効のまま：常に拒否し、OK もランクも返さない（業務プログラムは試用版で動く）。
Module LicenseCheck

    ''' <summary>usercheck.aspx：常に "0*NG*"。</summary>
    Function UserCheck() As String
        Return "0*NG*"
    End Function

    ''' <summary>usercheckdt.aspx：行の無い表（frmIPdialog の認証チェックは 0 件を取得できなかったとして扱う）。</summary>
    Function UserData() As Byte()
        Return XmlBytes(New DataTable("USER"))
    End Function

End Module
