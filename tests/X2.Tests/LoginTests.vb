Public Class LoginTests

    <Fact>
    Public Sub AdministratorLogsInWithRightsAndWrongPasswordIsRefused()
        NewAppFolder()
        Activate("EDI001")
        Dim frm As New frmLogin
        frm.Show()
        Using answer As New MsgBoxAnswer
            frm.txtUsername.Text = "admin"
            frm.txtPassword.Text = "wrong"
            frm.cmdOK.PerformClick()
            Assert.Single(answer.Texts)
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
