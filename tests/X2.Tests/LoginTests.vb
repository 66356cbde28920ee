''' <summary>
''' Drives the login screen on a freshly activated install: a one-space username is refused as
''' blank, and a wrong password is refused and logged once in XLog. Only the correct password then
''' shows the main window, enables its menus and sets the activated EDI number.
''' </summary>
Public Class LoginTests

    <Fact>
    Public Sub AdministratorLogsInWithRightsAndBlankUserOrWrongPasswordIsRefused()
        NewAppFolder()
        Activate("EDI001")
        ' The main window is hidden first, so its later Visible state comes from the successful
        ' login alone.
        X2.My.MyProject.Forms.mdiMain.Hide()
        Dim frm As New frmLogin
        frm.Show()
        Using answer As New MsgBoxAnswer
            frm.txtUsername.Text = " "
            frm.txtPassword.Text = "admin"
            frm.cmdOK.PerformClick()
            frm.txtUsername.Text = "admin"
            frm.txtPassword.Text = "wrong"
            frm.cmdOK.PerformClick()
            Assert.Equal({"User Name Cannot be Blank", "Invalid User Name or Password"}, answer.Texts)
            Assert.False(X2.My.MyProject.Forms.mdiMain.Visible)
            Assert.Equal(1L, Scalar("SELECT count(*) FROM XLog WHERE log_action = 'admin: failed to logon'"))
            frm.txtPassword.Text = "admin"
            frm.cmdOK.PerformClick()
        End Using
        Assert.True(X2.My.MyProject.Forms.mdiMain.Visible)
        Assert.True(X2.My.MyProject.Forms.mdiMain.mnuOutbound.Enabled)
        Assert.Equal("EDI001", myEdinumber)
    End Sub
End Class
