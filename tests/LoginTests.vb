Imports eGyomuSys

Public Class LoginTests

    <Fact>
    Public Sub Login_AcceptsRightPassword_RefusesWrong()
        StartServer()
        ' The row is deleted first so that the insert succeeds on reruns. MKENGEN '1' and an empty
        ' DKENGEN are what the two permission flags below reflect.
        Exec("DELETE SHAIN WHERE IID='L01'")
        Assert.Equal("OK", Exec("INSERT SHAIN (IID,NAMAE,PASSWORD,MKENGEN,DKENGEN) VALUES ('L01','ログイン太郎','pw1','1','')"))

        Dim frm As New frmLogin
        frm.txtID.Text = "L01"
        frm.txtPASS.Text = "bad"
        Shown.Clear()
        ' A wrong password must leave _TANTOCD unchanged, besides showing the message.
        CallPrivate(frm, "btnLogin_Click")
        Assert.Contains("パスワードが違います", String.Join("", Shown))
        Assert.NotEqual("L01", _TANTOCD)

        frm.txtPASS.Text = "pw1"
        CallPrivate(frm, "btnLogin_Click")
        Assert.Equal("L01", _TANTOCD)
        Assert.True(_pub_MASTER_KENGEN)
        Assert.False(_pub_DATA_KENGEN)
        ' A successful login also loads the company table into _dtJISHA.
        Assert.True(_dtJISHA.Columns.Contains("IID"))
        ' The default MDIMain instance is closed after the successful login.
        eGyomuSys.My.MyProject.Forms.MDIMain.Close()
    End Sub

End Class
