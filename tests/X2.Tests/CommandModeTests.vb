''' <summary>
''' Command mode: RunEXT reads the script and stops at the online-activation gate, which an install
''' activated offline (flg "0") never passes; the commands' routines are run behind it by the launcher.
''' </summary>
Public Class CommandModeTests
    ''' <summary>
    ''' Partner line used by several tests: it adds local name Partner2 with EDI number EDI002, and
    ''' the tests below find it in XPartner with snrf '7' and ediname 'Partner Two'.
    ''' </summary>
    Private Const Partner As String = "AddPartnerRel Partner2 EDI002 7 p2@example.com 0812 X2 ""Partner Two"""

    ''' <summary>
    ''' The script holds one unknown key, COLOUR. The test expects the unknown-command message
    ''' directly followed by the activation message, and no XPartner row. So the script is parsed,
    ''' but its command never reaches the database.
    ''' </summary>
    <Fact>
    Public Sub ScriptIsReadAndTheOnlineActivationGateStands()
        Dim strFolder As String = NewAppFolder()
        Activate("EDI001")
        File.WriteAllLines(Path.Combine(strFolder, "ADDP.EXT"), {"DO {", "COMMAND=ADDPARTNER", "LOCALNAME=$2", "EDINUMBER=EDI002", "ALGORITHM=$3", "COLOUR=red", "}"})
        Dim strOut As String = Launch(strFolder, "RUNEXT ADDP Partner2 1")
        ' Carriage returns are removed first, so the two messages match as consecutive lines
        ' whether the output ends its lines with CRLF or LF.
        Assert.Contains("MsgBox: Unknown command = COLOUR in .EXT file." & vbLf & "MsgBox: Enabler Not Active", strOut.Replace(vbCr, ""))
        Assert.Equal(0L, Scalar("SELECT count(*) FROM XPartner"))
        ' A script name with no file behind it gives no message box at all.
        Assert.DoesNotContain("MsgBox", Launch(strFolder, "RUNEXT NOSUCH Partner2"))
        ' Started from another folder, the old status file of the app folder is deleted.
        File.WriteAllText(Path.Combine(strFolder, "EXTREME.STA"), "0")
        ' The launcher is started through mono with TestBin as working folder and the script given
        ' by its full path, so the process does not start inside the app folder.
        strOut = Run("mono", Path.Combine(strFolder, "X2.Launcher.exe") & " RUNEXT " & Path.Combine(strFolder, "ADDP") & " Partner2 1", TestBin)
        Assert.EndsWith("MsgBox: Enabler Not Active", strOut.Trim())
        ' A status file holding "0" was written beforehand, so its absence shows the launch
        ' removed it.
        Assert.False(File.Exists(Path.Combine(strFolder, "EXTREME.STA")))
    End Sub

    ''' <summary>
    ''' The same partner line runs twice, joined by " ; ". The first run adds the row and the second
    ''' reports it, so the count stays at 1.
    ''' </summary>
    <Fact>
    Public Sub AddPartnerAddsTheRowAndReportsAnExistingPartner()
        Dim strFolder As String = NewAppFolder()
        Activate("EDI001")
        Dim strOut As String = Launch(strFolder, Partner & " ; " & Partner)
        Assert.Equal(1L, Scalar("SELECT count(*) FROM XPartner WHERE edinumber = 'EDI002' AND localname = 'Partner2' AND snrf = '7' AND ediname = 'Partner Two'"))
        Assert.Contains("MsgBox: This partner already exist.", strOut)
    End Sub

    <Fact>
    Public Sub AddDocumentRelAddsAPendingRelationshipAndRefusesMissingKeys()
        Dim strFolder As String = NewAppFolder()
        Activate("EDI001")
        ' Template for one relationship command: {0} is the partner local name, {1} the document
        ' name and {2} the direction. The LOG file named in its tail is read back below.
        Dim strRel As String = " ; AddDocumentRel {0} ""{1}"" {2} BINARY 0 """" """" """" """" """" """" EXTREME.STA EXTREME.LOG EXTREME.CMD"
        ' Six commands follow the partner: empty document name, empty direction, empty partner,
        ' unknown partner Nobody, direction Send, then S. Only five messages come back, the last
        ' being the duplicate one, and one row with direction 'S' exists. So Send is accepted and
        ' stored as S.
        Dim strOut As String = Launch(strFolder, Partner &
            String.Format(strRel, "Partner2", "", "S") & String.Format(strRel, "Partner2", "Non EDI Document", """""") &
            String.Format(strRel, """""", "Non EDI Document", "S") & String.Format(strRel, "Nobody", "Non EDI Document", "S") &
            String.Format(strRel, "Partner2", "Non EDI Document", "Send") & String.Format(strRel, "Partner2", "Non EDI Document", "S"))
        ' Only output lines that start with "MsgBox: " are kept, and Substring(8) drops that
        ' eight-character prefix, leaving the message texts in order.
        Assert.Equal({"You must type the Document Name in .EXT file.", "You must specify direction of relationship in .EXT file.",
                      "You must specify Partner (Localname) of relationship in .EXT file.", "This partner doesn't exist in business relationship",
                      "This relationship detail already exist."},
                     strOut.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries).Where(Function(l) l.StartsWith("MsgBox: ")).Select(Function(l) l.Substring(8)).ToArray())
        Assert.Equal(1L, Scalar("SELECT count(*) FROM XRelationship WHERE edinumber = 'EDI002' AND aprf = 'BINARY' AND direction = 'S' AND status = 'Pending'"))
        ' A pending relationship is logged as four CRLF-terminated lines: document name, APRF,
        ' partner local name and status.
        Dim strPending As String = String.Join(vbCrLf, "Non EDI Document", "BINARY", "Partner2", "Pending") & vbCrLf
        Assert.Equal(strPending, File.ReadAllText(Path.Combine(strFolder, "EXTREME.LOG")))
        ' Notices and the encryption of a binary relationship are stored.
        Launch(strFolder, "AddDocumentRel Partner2 ""Non EDI Document"" R BINARY 1 K1 S1 True False True """" EXTREME.STA EXTREME.LOG EXTREME.CMD")
        ' The five columns are joined with '|' so one scalar checks them all: mail notice 1, SMS
        ' notice 0, algo 1 and the two keys.
        Assert.Equal("1|0|1|K1|S1", Scalar("SELECT mail_notification || '|' || sms_notification || '|' || algo || '|' || key1 || '|' || key2 FROM XRelationship WHERE direction = 'R'"))
        ' Each pending relationship of the APRF ends its record with a line break.
        Assert.Equal(strPending & strPending, File.ReadAllText(Path.Combine(strFolder, "EXTREME.LOG")))
    End Sub

    <Fact>
    Public Sub UnqueueRemovesTheRowAndWritesStatusAndLoggerFields()
        Dim strFolder As String = NewAppFolder()
        Activate("EDI001")
        Sql("INSERT INTO XPartner (edinumber, localname) VALUES ('EDI002', 'Partner2')")
        Sql("INSERT INTO XTransaction (edinumber, aprf, snrf, trans_type, status, datetime1) VALUES ('EDI002', 'BINARY', '5', 'O', 'Queued', '20261218:101500')")
        Launch(strFolder, "ParsingLogger ""@snrf @partner @tracking"" ; DelQueued Partner2 BINARY 5 O UNQ.STA UNQ.LOG space")
        Assert.Equal(0L, Scalar("SELECT count(*) FROM XTransaction"))
        ' The status file holds code 0 on its first line and SUCCESS on its second.
        Assert.Equal({"0", "SUCCESS"}, File.ReadAllLines(Path.Combine(strFolder, "UNQ.STA")))
        Assert.Equal("5 Partner2 QUEUED", File.ReadAllText(Path.Combine(strFolder, "UNQ.LOG")))
    End Sub

    <Fact>
    Public Sub AddQueueQueuesTheFileAndWritesTheErrorCodes()
        Dim strApp As String = DocumentTypeTests.OutboundFolder("EDI001")
        Sql("INSERT INTO XPartner (edinumber, localname, snrf, usecert) VALUES ('EDI003', 'PARTNER3', '1', '0')")
        ' Template for one AddQueued command: {0} is the input file, {1} the partner local name
        ' and {2} the base name of its STA and LOG files. The leading " ; " lets the template be
        ' chained after ParsingLogger.
        Dim strQueue As String = " ; AddQueued """" {0} {1} DOKPIB15 ""Dokumen PIB"" {2}.STA {2}.LOG space """""
        Launch(strApp, "ParsingLogger ""@snrf @partner @tracking""" & String.Format(strQueue, "DOKPIB15.TXT", "PARTNER1", "OK") &
               String.Format(strQueue, "DOKPIB15.TXT", "PARTNER3", "NOREL"))
        ' The queue chooses the SNRF, so it is read back from the row to build the expected log
        ' line.
        Dim strSnrf As String = CStr(Scalar("SELECT snrf FROM XTransaction WHERE edinumber = 'D5EDI99' AND aprf = 'DOKPIB15' AND trans_type = 'O' AND status = 'Queued'"))
        Assert.Equal({"0", "SUCCESS"}, File.ReadAllLines(Path.Combine(strApp, "OK.STA")))
        Assert.Equal(strSnrf & " PARTNER1 QUEUED", File.ReadAllText(Path.Combine(strApp, "OK.LOG")).Trim())
        ' PARTNER3 has no relationship for DOKPIB15, and its status code is 2.
        Assert.Equal("2", File.ReadAllLines(Path.Combine(strApp, "NOREL.STA"))(0))
        File.Delete(Path.Combine(strApp, "DOKPIB15.MAP"))
        ' Substring(3) drops the leading " ; " because this command runs on its own.
        Launch(strApp, String.Format(strQueue, "DOKPIB15.TXT", "PARTNER1", "NOMAP").Substring(3))
        ' A missing MAP gives code 1 and a message naming the file between commas.
        Assert.Equal({"1", ",DOKPIB15.MAP Not Found,"}, File.ReadAllLines(Path.Combine(strApp, "NOMAP.STA")))
        ' Only the row from the OK run remains, since neither failure queued anything.
        Assert.Equal(1L, Scalar("SELECT count(*) FROM XTransaction"))
    End Sub

    <Fact>
    Public Sub ExtractTranslatesReceivedDocumentsIntoTheFlatFile()
        Dim strApp As String = DocumentTypeTests.OutboundFolder("EDI001")
        DocumentTypeTests.StoreTransaction("PARTNER1", "RESPIB15", "RX", "Received", File.ReadAllText(Path.Combine(TestBin, "Data", "RESPIB15.EDI")))
        Launch(strApp, "Extract PARTNER1 RESPIB15 R EX.STA EX.LOG enter RESPONSE.TXT """"")
        Assert.Equal({"0", "SUCCESS"}, File.ReadAllLines(Path.Combine(strApp, "EX.STA")))
        Assert.StartsWith("HD5DOC0000120240106OK ", File.ReadAllText(Path.Combine(strApp, "RESPONSE.TXT")))
        Assert.Equal("Translated", Scalar("SELECT status FROM XTransaction WHERE aprf = 'RESPIB15'"))
        ' The lines after the first two are compared: 1, the partner and its status.
        Assert.Equal({"1", "PARTNER1", "Received"}, File.ReadAllLines(Path.Combine(strApp, "EX.LOG")).Skip(2))

        ' A document whose signature fails keeps that status.
        Sql("UPDATE XTransaction SET snrf = '0'")
        ' The first row was moved to SNRF '0', because StoreTransaction always writes SNRF '1' and
        ' the same file path. This second row is therefore distinct, and its file overwrites the
        ' first one.
        DocumentTypeTests.StoreTransaction("PARTNER1", "RESPIB15", "RX", "Received", File.ReadAllText(Path.Combine(TestBin, "Data", "RESPIB15.EDI")))
        Dim strFile As String = Path.Combine(strApp, "Doc/20240106/RESPIB15/RX0000000001.DAT")
        Dim strContent As String = File.ReadAllText(strFile)
        ' Replaces the character at index 40 with a different digit: '0' becomes '1', and any
        ' other character becomes '0'. The stored envelope no longer matches its signature.
        File.WriteAllText(strFile, strContent.Substring(0, 40) & If(strContent(40) = "0"c, "1", "0") & strContent.Substring(41))
        Launch(strApp, "Extract PARTNER1 RESPIB15 R EX.STA EX.LOG enter RESPONSE.TXT """"")
        Assert.Equal("Signature Not valid", Scalar("SELECT status FROM XTransaction WHERE snrf = '1'"))

        ' A non EDI document is copied into the flat file.
        Sql("INSERT INTO XRelationship (edinumber, aprf, doc_name, direction) VALUES ('D5EDI99', 'BINARY', 'Non EDI Document', 'R')")
        ' The same file path now holds raw text, and a BINARY row registered as a Non EDI Document
        ' relationship is pointed at it.
        File.WriteAllText(strFile, "RAW")
        Sql("INSERT INTO XTransaction (edinumber, aprf, snrf, trans_type, status, filename) VALUES ('D5EDI99', 'BINARY', '2', 'R', 'Received', 'Doc\20240106\RESPIB15\RX0000000001.DAT')")
        Launch(strApp, "Extract PARTNER1 BINARY R BIN.STA BIN.LOG enter BINARY.TXT """"")
        ' The flat file starts with the stored bytes unchanged.
        Assert.StartsWith("RAW", File.ReadAllText(Path.Combine(strApp, "BINARY.TXT")))
        Assert.Equal("Translated", Scalar("SELECT status FROM XTransaction WHERE snrf = '2'"))
    End Sub
End Class
