''' <summary>
''' Exercises the main MDI window and the activation screen on fresh application folders. The first
''' test clicks every menu item and its toolbar twin, finds the child form each one opens by type
''' name, and checks that no message box appeared and no error was logged. It then declines the exit
''' prompt. The second test feeds the activation screen a bad licence code and checks that neither
''' the registry nor XSetting received anything.
''' </summary>
Public Class MainWindowTests

    <Fact>
    Public Sub EveryMenuAndToolbarEntryOpensItsScreenAndExitCanBeDeclined()
        Dim strFolder As String = NewAppFolder()
        Activate("EDI001")
        ' A fresh folder is expected to hold the default admin account with password admin.
        Assert.True(RegisteredUser("admin", "admin"))
        Dim frmMain As mdiMain = X2.My.MyProject.Forms.mdiMain
        frmMain.Show()
        ' Each key is a clickable item and each value is the type name of the MDI child it should
        ' open, spelled as the form classes are named (frmdocument, frmabt). The About entry has
        ' no toolbar twin.
        Dim entries As New Dictionary(Of ToolStripItem, String) From {
            {frmMain.mnuOutbound, "frmOutbound"}, {frmMain.ToolStripButton1, "frmOutbound"},
            {frmMain.mnuSent, "frmSent"}, {frmMain.ToolStripButton2, "frmSent"},
            {frmMain.mnuReceived, "frmReceived"}, {frmMain.ToolStripButton3, "frmReceived"},
            {frmMain.mnuPartner, "frmPartner"}, {frmMain.ToolStripButton4, "frmPartner"},
            {frmMain.mnuDocuments, "frmdocument"}, {frmMain.ToolStripButton5, "frmdocument"},
            {frmMain.mnuUser, "frmUser"}, {frmMain.ToolStripButton6, "frmUser"},
            {frmMain.mnuActivity, "frmLog"}, {frmMain.ToolStripButton7, "frmLog"},
            {frmMain.mnuImmediate, "frmConnection"}, {frmMain.ToolStripButton8, "frmConnection"},
            {frmMain.mnuScheduller, "frmScheduller"}, {frmMain.ToolStripButton9, "frmScheduller"},
            {frmMain.mnuNetConfiguration, "frmConfiguration"}, {frmMain.ToolStripButton10, "frmConfiguration"},
            {frmMain.mnuEventMgt, "frmEvent"}, {frmMain.ToolStripButton11, "frmEvent"},
            {frmMain.MnuCertificate, "frmCertificate"}, {frmMain.ToolStripButton13, "frmCertificate"},
            {frmMain.mnuAbout, "frmabt"}}
        Using answer As New MsgBoxAnswer
            For Each entry As KeyValuePair(Of ToolStripItem, String) In entries
                entry.Key.PerformClick()
                ' Pending window messages are processed before the child list is searched, so the
                ' screen is loaded and shown by the time it is looked up.
                Application.DoEvents()
                ' Single throws if no child or more than one child has that type name. The Close
                ' below keeps a menu item and its toolbar twin from leaving two copies of one
                ' screen open.
                Dim frmScreen As Form = frmMain.MdiChildren.Single(Function(f) f.GetType().Name = entry.Value)
                Assert.True(frmScreen.Visible, entry.Value)
                frmScreen.Close()
            Next
            Assert.Empty(answer.Texts)
        End Using
        ' File.ReadAllText throws if errlog is missing, so this also requires the folder to
        ' contain the file; an empty file means no handler logged an error.
        Assert.Equal("", File.ReadAllText(Path.Combine(strFolder, "errlog")))

        ' Answering No to the exit prompt must leave the main window open, which the Visible check
        ' after the block confirms.
        Using answer As New MsgBoxAnswer(DialogResult.No)
            frmMain.Close()
            Assert.Equal({"Do you want exit from X2 ?"}, answer.Texts)
        End Using
        Assert.True(frmMain.Visible)
    End Sub

    <Fact>
    Public Sub ActivationRefusesAWrongLicenceCodeAndWritesNothing()
        NewAppFolder()
        Assert.Equal("NoEdi", GetMyEdinumber())
        Dim frm As New frmActivate
        frm.Show()
        frm.txtName.Text = "Test Company"
        frm.txtEdiNumber.Text = "EDI009"
        frm.txtGen_0.Text = "AAAAA"
        Using answer As New MsgBoxAnswer
            frm.cmdActivate.PerformClick()
            Assert.Equal({"Lisence Code Not Accept"}, answer.Texts)
        End Using
        frm.Hide()
        ' GetSetting returns the given default "" when no lsn value was written under X2\EDI009,
        ' so both checks prove that the refused activation stored nothing.
        Assert.Equal("", GetSetting("X2", "EDI009", "lsn", ""))
        Assert.Equal(0L, Scalar("SELECT count(*) FROM XSetting"))
    End Sub
End Class
