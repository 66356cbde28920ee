''' <summary>
''' Exercises PatchX2.exe as a child process in a fresh app folder. One test runs it twice over two
''' partners, checking the rows and the CFG and MAP files it writes, and that a rerun updates rows
''' rather than adding them. The other test removes the database and checks that the launcher
''' reports this and writes no files.
''' </summary>
Public Class PatchX2Tests

    <Fact>
    Public Sub PatchAddsDocumentsRelationshipsFilesAndX2ThenUpdatesOnSecondRun()
        Dim strFolder As String = NewAppFolder()
        CopyPrograms(strFolder)
        ' Two partners give each of the two documents one relationship per partner: 2 × 2 = 4
        ' pending rows.
        Sql("INSERT INTO XPartner (edinumber) VALUES ('EDI701'), ('EDI702')")
        RunPatchX2(strFolder)
        Assert.Equal(2L, Scalar("SELECT count(*) FROM XDocument WHERE aprf IN ('DOKPIB15', 'RESPIB15')"))
        Assert.Equal(4L, Scalar("SELECT count(*) FROM XRelationship WHERE status = 'Pending'"))
        Assert.Equal(2L, Scalar("SELECT count(*) FROM XRelationship WHERE aprf = 'DOKPIB15' AND direction = 'S'"))
        For Each strFile As String In {"DOKPIB15.CFG", "DOKPIB15.MAP", "RESPIB15.CFG", "RESPIB15.MAP"}
            ' Each written file must match the patch's resource file as text; the resource is
            ' found by climbing five folders up from the test bin folder into the source tree.
            Assert.Equal(File.ReadAllText(Path.Combine(TestBin, "../../../../../001_PatchX2/src/Resources", strFile)), File.ReadAllText(Path.Combine(strFolder, strFile)))
        Next

        ' Marking every relationship lets the second run show that it rewrote all four rows, while
        ' the document count must stay at two.
        Sql("UPDATE XRelationship SET doc_name = 'old'")
        RunPatchX2(strFolder)
        Assert.Equal(2L, Scalar("SELECT count(*) FROM XDocument WHERE aprf IN ('DOKPIB15', 'RESPIB15')"))
        Assert.Equal(4L, Scalar("SELECT count(*) FROM XRelationship WHERE doc_name <> 'old'"))
    End Sub

    <Fact>
    Public Sub WithoutDatabaseItSaysSoAndEnds()
        Dim strFolder As String = NewAppFolder()
        File.Delete(Path.Combine(strFolder, "XData.ext"))
        CopyPrograms(strFolder)
        Assert.Contains("MsgBox: PatchX2 Harus Satu Folder dengan X2 Enabler", Run("mono", "X2.Launcher.exe PATCHX2", strFolder))
        Assert.False(File.Exists(Path.Combine(strFolder, "DOKPIB15.CFG")))
    End Sub

    ''' <summary>
    ''' Runs PatchX2.exe in the app folder over an old X2.exe until it has written the new one, its
    ''' last step; its window stays open after that, so it is then killed.
    ''' </summary>
    Private Sub RunPatchX2(ByVal strFolder As String)
        Dim strX2 As String = Path.Combine(strFolder, "X2.exe")
        File.WriteAllText(strX2, "old")
        Dim objProc As Process = Process.Start(New ProcessStartInfo("mono", "PatchX2.exe") With {.WorkingDirectory = strFolder, .UseShellExecute = False})
        Dim datEnd As Date = Now.AddSeconds(60)
        ' Polls every half second; the check on Now after the kill tells a timeout apart from a
        ' replaced X2.exe.
        Do Until Now > datEnd OrElse File.ReadAllBytes(strX2).SequenceEqual(File.ReadAllBytes(Path.Combine(TestBin, "X2.exe")))
            Threading.Thread.Sleep(500)
        Loop
        objProc.Kill()
        Assert.True(Now <= datEnd, "X2.exe was not replaced")
    End Sub
End Class
