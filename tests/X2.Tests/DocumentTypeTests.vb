''' <summary>
''' The shipped document types DOKPIB15 and RESPIB15 (001_PatchX2/src/Resources): their rules run
''' through FrmParser.XMLXSL, and the jobs that use them.
''' </summary>
Public Class DocumentTypeTests

    ''' <summary>A fresh app folder holding the shipped CFG/MAP files, made the current folder as Sub Main does.</summary>
    Private Shared Function DocFolder(ByVal strEdinumber As String) As String
        Dim strFolder As String = NewAppFolder()
        Activate(strEdinumber)
        For Each strFile As String In Directory.GetFiles(Path.Combine(TestBin, "Resources"))
            File.Copy(strFile, Path.Combine(strFolder, Path.GetFileName(strFile)))
        Next
        Directory.SetCurrentDirectory(strFolder)
        Return strFolder
    End Function

    ''' <summary>Runs one rule file the way its callers do: MAP copied to XSL, then XMLXSL.</summary>
    Private Shared Sub Convert(ByVal strFolder As String, ByVal strAPRF As String, ByVal strInput As String)
        File.Copy(Path.Combine(TestBin, "Data", strInput), Path.Combine(strFolder, strInput))
        File.Copy(Path.Combine(strFolder, strAPRF & ".MAP"), Path.Combine(strFolder, strAPRF & ".XSL"))
        X2.My.MyProject.Forms.FrmParser.XMLXSL(strAPRF & ".CFG")
        X2.My.MyProject.Forms.FrmParser.Close()
    End Sub

    <Fact>
    Public Sub DokPib15TurnsFixedWidthLayersIntoEdifactWithReleaseCharacters()
        Dim strFolder As String = DocFolder("D5EDI01")
        Convert(strFolder, "DOKPIB15", "DOKPIB15.TXT")
        Assert.Equal("UNB+UNOA:2+X2+PARTNER+20240105+D5DOC00001'UNH+D5DOC00001+DOKPIB:D:15:ID'BGM+D5DOC00001'" &
                     "DTM+137:20240105'NAD+IM+PT ANEKA?+JAYA?'S'LIN+00001+KAIN KATUN?: 100??'QTY+1:0000000012'" &
                     "LIN+00002+BENANG'QTY+1:0000000003'UNT+9+D5DOC00001'UNZ+1+D5DOC00001'",
                     File.ReadAllText(Path.Combine(strFolder, "DOKPIB15.EDI")))
    End Sub

    <Fact>
    Public Sub RespIb15TurnsEdifactWithReleaseCharactersIntoFixedWidthLines()
        Dim strFolder As String = DocFolder("D5EDI02")
        Convert(strFolder, "RESPIB15", "RESPIB15.EDI")
        Assert.Equal("HD5DOC0000120240106OK " & Environment.NewLine &
                     "N" & "BARANG+DOKUMEN: LENGKAP".PadRight(50) & Environment.NewLine &
                     "N" & "NO'TE".PadRight(50),
                     File.ReadAllText(Path.Combine(strFolder, "RESPIB15.FLT")))
    End Sub
End Class
