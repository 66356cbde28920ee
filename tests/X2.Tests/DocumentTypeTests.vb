''' <summary>
''' The shipped document types DOKPIB15 and RESPIB15 (001_PatchX2/src/Resources): their rules run
''' through FrmParser.XMLXSL, and the jobs that use them.
''' </summary>
Public Class DocumentTypeTests

    ''' <summary>A fresh app folder holding the shipped CFG/MAP files, made the current folder as Sub Main does.</summary>
    Private Shared Function DocFolder(ByVal strEdinumber As String) As String
        Dim strFolder As String = NewAppFolder()
        Activate(strEdinumber)
        ' Every file in TestBin/Resources is copied, which brings in the shipped CFG and MAP
        ' files.
        For Each strFile As String In Directory.GetFiles(Path.Combine(TestBin, "Resources"))
            File.Copy(strFile, Path.Combine(strFolder, Path.GetFileName(strFile)))
        Next
        ' Later XMLXSL calls name their CFG by a relative path, so the folder must be current.
        Directory.SetCurrentDirectory(strFolder)
        Return strFolder
    End Function

    ''' <summary>Runs one rule file the way its callers do: MAP copied to XSL, then XMLXSL.</summary>
    Private Shared Sub Convert(ByVal strFolder As String, ByVal strAPRF As String, ByVal strInput As String)
        File.Copy(Path.Combine(TestBin, "Data", strInput), Path.Combine(strFolder, strInput))
        File.Copy(Path.Combine(strFolder, strAPRF & ".MAP"), Path.Combine(strFolder, strAPRF & ".XSL"))
        ' The default form instance is closed after each run, so the next access to it creates a
        ' fresh form.
        X2.My.MyProject.Forms.FrmParser.XMLXSL(strAPRF & ".CFG")
        X2.My.MyProject.Forms.FrmParser.Close()
    End Sub

    ''' <summary>
    ''' The expected output is one line of apostrophe-ended segments. In the data, the release
    ''' character ? goes before +, ', : and ?. For example, PT ANEKA+JAYA'S is written as PT
    ''' ANEKA?+JAYA?'S, and KAIN KATUN: 100? as KAIN KATUN?: 100??.
    ''' </summary>
    <Fact>
    Public Sub DokPib15TurnsFixedWidthLayersIntoEdifactWithReleaseCharacters()
        Dim strFolder As String = DocFolder("D5EDI01")
        Convert(strFolder, "DOKPIB15", "DOKPIB15.TXT")
        Assert.Equal("UNB+UNOA:2+X2+PARTNER+20240105+D5DOC00001'UNH+D5DOC00001+DOKPIB:D:15:ID'BGM+D5DOC00001'" &
                     "DTM+137:20240105'NAD+IM+PT ANEKA?+JAYA?'S'LIN+00001+KAIN KATUN?: 100??'QTY+1:0000000012'" &
                     "LIN+00002+BENANG'QTY+1:0000000003'UNT+9+D5DOC00001'UNZ+1+D5DOC00001'",
                     File.ReadAllText(Path.Combine(strFolder, "DOKPIB15.EDI")))
    End Sub

    ''' <summary>
    ''' The reverse direction: release characters are removed. Each N record is its tag plus text
    ''' padded to 50 characters, and the lines are joined by the platform newline with none after
    ''' the last.
    ''' </summary>
    <Fact>
    Public Sub RespIb15TurnsEdifactWithReleaseCharactersIntoFixedWidthLines()
        Dim strFolder As String = DocFolder("D5EDI02")
        Convert(strFolder, "RESPIB15", "RESPIB15.EDI")
        Assert.Equal("HD5DOC0000120240106OK " & Environment.NewLine &
                     "N" & "BARANG+DOKUMEN: LENGKAP".PadRight(50) & Environment.NewLine &
                     "N" & "NO'TE".PadRight(50),
                     File.ReadAllText(Path.Combine(strFolder, "RESPIB15.FLT")))
    End Sub

    ''' <summary>
    ''' 1234.567 at 2 decimals rounds to 1,234.57. The exponent form 1.5E+16 is written out in full
    ''' with groups of three. A whole negative number gets no decimals added.
    ''' </summary>
    <Fact>
    Public Sub NumbersAreRoundedCutExpandedAndGrouped()
        ' A separate form instance is used rather than the default one, and it is disposed at the
        ' end.
        Dim frm As New FrmParser
        Assert.Equal("1,234.57", frm.StringToFloatFormat("1234.567", 2))
        Assert.Equal("15,000,000,000,000,000", frm.StringToFloatFormat("1.5E+16", 2))
        Assert.Equal("-123", frm.StringToFloatFormat("-123", 2))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub DelimitedLinesInNestedFolderBecomeRecordsForANewDocument()
        Dim strFolder As String = DocFolder("D5EDI03")
        Directory.CreateDirectory(Path.Combine(strFolder, "IN", "ORD"))
        ' Input lines: ISA before the first group, an ST group, PIDs before and after a PO1, an
        ' empty line, and SE without the delimiter.
        File.WriteAllText(Path.Combine(strFolder, "IN", "ORD", "ORD.TXT"), String.Join(Environment.NewLine, "ISA*00", "ST*850", "PID*F*KAIN", "PO1*1*EA", "PID*F*BENANG", "", "SE"))
        ' The stylesheet turns every ISA, every PID, and every PO1 inside a RECORD nested in a
        ' RECORD into an L. L holds the element name in T and the value of its last child in V, so
        ' PID*F*KAIN gives PID and KAIN.
        File.WriteAllText(Path.Combine(strFolder, "ORD.XSL"), "<xsl:stylesheet version=""1.0"" xmlns:xsl=""http://www.w3.org/1999/XSL/Transform""><xsl:template match=""/""><R>" &
                          "<xsl:for-each select=""//ISA|//PID|//RECORD/RECORD/PO1""><L><T><xsl:value-of select=""name()""/></T><V><xsl:value-of select=""*[last()]""/></V></L></xsl:for-each></R></xsl:template></xsl:stylesheet>")
        ' The rule reads IN\ORD\ORD.TXT split on '*' and grouped at ST into ORDERS/RECORD
        ' elements, then applies ORD.XSL as new document 1. It writes ORD.FLT as fixed width: each
        ' L gives T in 3 columns and V in 6, and a last layer writes L/T in 5 columns.
        File.WriteAllText(Path.Combine(strFolder, "ORD.CFG"), "<RULE><PROCESS><PART><DOC_ROOT_ELEMENT><ELEMENT_NAME>ORD</ELEMENT_NAME></DOC_ROOT_ELEMENT></PART>" &
                          "<PART><FLAT_FILE><DATA_IN><ELEMENT_NAME>ORDERS</ELEMENT_NAME><TAG_RECORD_DATA>RECORD</TAG_RECORD_DATA><PATH>.</PATH><FILE_NAME>IN\ORD\ORD.TXT</FILE_NAME>" &
                          "<DOCTYPE><SEPARATOR><GROUP>ST</GROUP><DELIMITER>*</DELIMITER></SEPARATOR></DOCTYPE></DATA_IN></FLAT_FILE></PART>" &
                          "<PART><XSL_FILE><PATH>.</PATH><FILE_NAME>ORD.XSL</FILE_NAME><DOC_IN_MEMORY><NEW_DOC><NEW_DOC_NUMBER>1</NEW_DOC_NUMBER><DOC_ROOT_ELEMENT><ELEMENT_NAME/></DOC_ROOT_ELEMENT></NEW_DOC></DOC_IN_MEMORY></XSL_FILE></PART>" &
                          "<PART><FLAT_FILE><DATA_OUT><PATH>.</PATH><FILE_NAME>ORD.FLT</FILE_NAME><DOC_NUMBER>1</DOC_NUMBER><DOCTYPE><FIXWIDTH><STRUCTURE><LOOPADDRESS>/R</LOOPADDRESS>" &
                          "<LAYER><LOOPADDRESS>L</LOOPADDRESS><CONTENT><COLUMN><VALUE>T</VALUE><WIDTH>3</WIDTH></COLUMN><COLUMN><VALUE>V</VALUE><WIDTH>6</WIDTH></COLUMN></CONTENT></LAYER>" &
                          "<LAYER><CONTENT><COLUMN><VALUE>L/T</VALUE><WIDTH>5</WIDTH></COLUMN></CONTENT></LAYER>" &
                          "</STRUCTURE></FIXWIDTH></DOCTYPE></DATA_OUT></FLAT_FILE></PART></PROCESS></RULE>")
        X2.My.MyProject.Forms.FrmParser.XMLXSL("ORD.CFG")
        X2.My.MyProject.Forms.FrmParser.Close()
        ' A line before the first ST goes under the root, a PID before any PO1 under its ST record;
        ' the last layer's value is shorter than its width; an empty line and one without the
        ' delimiter do not stop the conversion.
        Dim strFlat As String = String.Join(Environment.NewLine, "ISA00    ", "PIDKAIN  ", "PO1EA    ", "PIDBENANG", "ISA  ")
        Assert.Equal(strFlat, File.ReadAllText(Path.Combine(strFolder, "ORD.FLT")))
        ' With POSITIONFLAG the tag is its first characters, and the fields follow the delimiter after it.
        File.WriteAllText(Path.Combine(strFolder, "IN", "ORD", "ORD.TXT"), String.Join(Environment.NewLine, "ISA*00", "HDR*850", "PID*F*KAIN", "PO1*1*EA", "PID*F*BENANG", "", "SE"))
        ' The old output is deleted, so the assertion reads a file written by this run.
        File.Delete(Path.Combine(strFolder, "ORD.FLT"))
        ' ST is swapped for HDR as group tag with POSITION_FLAG 3, matching the new input where
        ' HDR replaces ST. The flat output must stay identical.
        File.WriteAllText(Path.Combine(strFolder, "ORD.CFG"), File.ReadAllText(Path.Combine(strFolder, "ORD.CFG")).Replace("<GROUP>ST</GROUP>", "<POSITION_FLAG>3</POSITION_FLAG><GROUP>HDR</GROUP>"))
        X2.My.MyProject.Forms.FrmParser.XMLXSL("ORD.CFG")
        X2.My.MyProject.Forms.FrmParser.Close()
        Assert.Equal(strFlat, File.ReadAllText(Path.Combine(strFolder, "ORD.FLT")))
    End Sub

    <Fact>
    Public Sub InstallCopiesRulesWritesDocumentAndAsksBeforeOverwrite()
        Dim strApp As String = NewAppFolder()
        Activate("D5EDI03")
        Dim strSource As String = Path.Combine(strApp, "source")
        Directory.CreateDirectory(strSource)
        For Each strFile As String In Directory.GetFiles(Path.Combine(TestBin, "Resources"))
            File.Copy(strFile, Path.Combine(strSource, Path.GetFileName(strFile)))
        Next
        ' Two document lines with semicolon-separated fields. The first field is the name and the
        ' second the APRF, as the XDocument check below shows.
        File.WriteAllText(Path.Combine(strSource, "EXTREME.DAT"), "Dokumen PIB;DOKPIB15;EDIFACT;Import declaration" & vbCrLf & "Respon PIB;RESPIB15;EDIFACT;Import response" & vbCrLf)
        ' With ZXPATH at the app folder instead of the source folder, opening the form shows only
        ' the invalid-source message.
        Using answer As New MsgBoxAnswer
            ZXPATH = strApp & "\"
            OpenForm(X2.My.MyProject.Forms.frmInstall)
            Assert.Equal({"Invalid eXtreme Document Source!"}, answer.Texts)
        End Using

        ZXPATH = strSource & "\"
        Dim frm As frmInstall = X2.My.MyProject.Forms.frmInstall
        OpenForm(frm)
        frm.lvDocument0.Items(0).Selected = True
        ' Installing the first listed document adds its XDocument row and copies its MAP
        ' unchanged.
        frm.cmdInstall.PerformClick()
        Assert.Equal("Dokumen PIB", Scalar("SELECT doc_name FROM XDocument WHERE aprf = 'DOKPIB15'"))
        Assert.Equal(File.ReadAllText(Path.Combine(strSource, "DOKPIB15.MAP")), File.ReadAllText(Path.Combine(strApp, "DOKPIB15.MAP")))
        ' Install-all meets DOKPIB15 again and asks once, and Yes overwrites it. The count of 3 is
        ' the default Non EDI Document plus DOKPIB15 and RESPIB15, so overwriting added no row.
        Using answer As New MsgBoxAnswer(DialogResult.Yes)
            frm.cmdInstallAll.PerformClick()
            Assert.Equal({"Document already exists, Overwrite ?"}, answer.Texts)
        End Using
        Assert.Equal(3L, Scalar("SELECT count(*) FROM XDocument"))
        Assert.True(File.Exists(Path.Combine(strApp, "RESPIB15.CFG")))
    End Sub

    <Fact>
    Public Sub DeleteRemovesDocumentAndRulesButKeepsDefaultAndUsedDocuments()
        Dim strApp As String = DocFolder("D5EDI04")
        Sql("INSERT INTO XDocument VALUES ('DOKPIB15', 'Dokumen PIB', 'EDIFACT', '', 'DOKPIB15.CFG', 'DOKPIB15.MAP', '20240105:101010')")
        Sql("INSERT INTO XDocument VALUES ('RESPIB15', 'Respon PIB', 'EDIFACT', '', 'RESPIB15.CFG', 'RESPIB15.MAP', '20240105:101010')")
        Sql("INSERT INTO XRelationship (edinumber, aprf, doc_name, direction) VALUES ('D5EDI99', 'RESPIB15', 'Respon PIB', 'R')")
        Dim frm As New frmdocument
        frm.Show()
        ' All three listed documents are selected for a single delete.
        For Each item As ListViewItem In frm.lvDocument.Items
            item.Selected = True
        Next
        Using answer As New MsgBoxAnswer(DialogResult.Yes)
            frm.Button1.PerformClick()
            ' One confirmation, then a refusal for the default Non EDI Document and a failure for
            ' RESPIB15, which a relationship still uses.
            Assert.Equal({"Are you sure want to delete this document ?", "Cannot delete default document", "Fail to delete document."}, answer.Texts)
        End Using
        Assert.Equal({"Non EDI Document", "Respon PIB"}, frm.lvDocument.Items.Cast(Of ListViewItem).Select(Function(item) item.Text))
        ' Only DOKPIB15 is deleted, together with its CFG and MAP.
        Assert.False(File.Exists(Path.Combine(strApp, "DOKPIB15.CFG")) Or File.Exists(Path.Combine(strApp, "DOKPIB15.MAP")))
        Assert.True(File.Exists(Path.Combine(strApp, "RESPIB15.CFG")))
    End Sub

    ''' <summary>DocFolder with the document DOKPIB15, partner PARTNER1 (D5EDI99) sending it, and DOKPIB15.TXT.</summary>
    Friend Shared Function OutboundFolder(ByVal strEdinumber As String) As String
        Dim strApp As String = DocFolder(strEdinumber)
        Sql("INSERT INTO XDocument VALUES ('DOKPIB15', 'Dokumen PIB', 'EDIFACT', '', 'DOKPIB15.CFG', 'DOKPIB15.MAP', '20240105:101010')")
        Sql("INSERT INTO XPartner (edinumber, localname, snrf, usecert) VALUES ('D5EDI99', 'PARTNER1', '7', '0')")
        ' PARTNER1 has direction 'S' for DOKPIB15, so the folder can queue outbound files of that
        ' type.
        Sql("INSERT INTO XRelationship (edinumber, aprf, doc_name, direction) VALUES ('D5EDI99', 'DOKPIB15', 'Dokumen PIB', 'S')")
        File.Copy(Path.Combine(TestBin, "Data", "DOKPIB15.TXT"), Path.Combine(strApp, "DOKPIB15.TXT"))
        CopyPrograms(strApp)
        Return strApp
    End Function

    <Fact>
    Public Sub AddQueuesConvertedSignedEncryptedFile()
        Dim strApp As String = OutboundFolder("D5EDI05")
        ' The launcher runs with the app folder as working folder.
        Dim strOut As String = Run("mono", "X2.Launcher.exe ADDFILE DOKPIB15.TXT", strApp)
        Dim strFile As String = CStr(Scalar("SELECT filename FROM XTransaction WHERE edinumber = 'D5EDI99' AND aprf = 'DOKPIB15' AND trans_type = 'O' AND status = 'Queued'"))
        ' On failure, the message shows the launcher output and the errlog.
        Assert.True(strFile IsNot Nothing, strOut & File.ReadAllText(Path.Combine(strApp, "errlog")))
        ' The stored file name uses backslashes, which are turned into slashes for the file
        ' system. The file content is ARC4 text whose clear form starts with the MESSAGES/PAYLOAD
        ' envelope.
        Dim strEnvelope As String = DecryptStrARC4(File.ReadAllText(Path.Combine(strApp, strFile.Replace("\", "/"))))
        Assert.StartsWith("<MESSAGES><PAYLOAD>UNB+UNOA:2+X2+PARTNER+20240105+D5DOC00001'", strEnvelope)
        ' Exactly one history copy is kept for the added file.
        Assert.Single(Directory.GetFiles(Path.Combine(strApp, "History"), "edix2_DOKPIB15_*"))
    End Sub

    <Fact>
    Public Sub AddRefusesMistakesAndQueuesNothing()
        Dim strApp As String = OutboundFolder("F5EDI01")
        File.Copy(Path.Combine(strApp, "DOKPIB15.TXT"), Path.Combine(strApp, "OTHER.TXT"))
        Dim frm As New frmAddFile
        frm.Show()
        Application.DoEvents()
        ' Each click fills one more field. Nothing chosen asks for the file, a file asks for the
        ' partner, a partner asks for the document, and with everything set OTHER.TXT is refused
        ' as invalid.
        Using answer As New MsgBoxAnswer
            frm.cmdAdd.PerformClick()
            frm.fileList.SelectedItem = "DOKPIB15.TXT"
            frm.cmdAdd.PerformClick()
            frm.cboPartner.SelectedIndex = 0
            frm.cmdAdd.PerformClick()
            frm.cboDocument.SelectedIndex = 0
            frm.fileList.SelectedItem = "OTHER.TXT"
            frm.cmdAdd.PerformClick()
            Assert.Equal({"You must specify filename.", "You must select trading partner.", "You must specify document name.", "File Invalid"}, answer.Texts)
        End Using
        frm.Close()
        ' AddQueuedList's own checks need the app folder as Application.StartupPath: a missing MAP
        ' (reported only into a status file, which the form does not name), no relationship (logged).
        File.Move(Path.Combine(strApp, "DOKPIB15.MAP"), Path.Combine(strApp, "DOKPIB15.MAP.OFF"))
        Dim strOut As String = Run("mono", "X2.Launcher.exe ADDFILE DOKPIB15.TXT", strApp)
        File.Move(Path.Combine(strApp, "DOKPIB15.MAP.OFF"), Path.Combine(strApp, "DOKPIB15.MAP"))
        ' Without relationships, the second run fails the relationship check.
        Sql("DELETE FROM XRelationship")
        strOut &= Run("mono", "X2.Launcher.exe AddQueuedList PARTNER1 ""Dokumen PIB [DOKPIB15]"" DOKPIB15.TXT """" """"", strApp)
        ' Neither failure shows a message box, and neither queues a row.
        Assert.DoesNotContain("MsgBox", strOut)
        Assert.Equal("CEK VALIDITAS DOKUMEN", Scalar("SELECT log_action FROM XLog"))
        Assert.Equal(0L, Scalar("SELECT count(*) FROM XTransaction"))
    End Sub

    ''' <summary>Writes the program's own envelope (ChkUseCert) of the text as a stored transaction file and its row.</summary>
    Friend Shared Sub StoreTransaction(ByVal strLocalname As String, ByVal strAPRF As String, ByVal strType As String, ByVal strStatus As String, ByVal strText As String)
        ' The path always uses the same day folder and number. A second call with the same APRF
        ' and type therefore writes over the same file.
        Dim strFile As String = "Doc\20240106\" & strAPRF & "\" & strType & "0000000001.DAT"
        Directory.CreateDirectory(Path.Combine(appPath, "Doc", "20240106", strAPRF))
        File.WriteAllText(Path.Combine(appPath, strFile.Replace("\", "/")), ChkUseCert(strText, strLocalname))
        ' trans_type is 'O' for TX and 'R' for any other type. The edinumber comes from the
        ' partner's local name, and snrf is always '1'.
        Sql("INSERT INTO XTransaction (edinumber, aprf, snrf, trans_type, status, filename, datetime1, datetime5) VALUES ((SELECT edinumber FROM XPartner WHERE localname = ?), ?, '1', ?, ?, ?, '20240106:101010', '20240106:101010')", strLocalname, strAPRF, If(strType = "TX", "O", "R"), strStatus, strFile)
    End Sub

    ''' <summary>Presses the button, then closes the frmInfo dialog it opens and returns the text it showed.</summary>
    Private Shared Function ViewText(ByVal cmdView As Button) As String
        Dim strText As String = Nothing
        Using dlg As New OnDialog(Of frmInfo)(Sub(info) strText = info.rtbInfo.Text)
            cmdView.PerformClick()
        End Using
        Return strText
    End Function

    Private Shared Function Items(ByVal frm As Form, ByVal strList As String) As ListView.ListViewItemCollection
        ' Find searches nested controls and takes the first match, which is cast to ListView.
        Return CType(frm.Controls.Find(strList, True)(0), ListView).Items
    End Function

    <Fact>
    Public Sub OutboundViewShowsStoredFile()
        Dim strApp As String = DocFolder("D5EDI06")
        Sql("INSERT INTO XPartner (edinumber, localname, snrf, usecert) VALUES ('D5EDI99', 'PARTNER1', '7', '0')")
        StoreTransaction("PARTNER1", "DOKPIB15", "TX", "Queued", "UNB+UNOA:2+X2'")
        Dim frm As New frmOutbound
        frm.Show()
        Items(frm, "lvOutbound")(0).Selected = True
        ' The view shows the stored file exactly as written, envelope included.
        Assert.Equal(File.ReadAllText(Path.Combine(strApp, "Doc/20240106/DOKPIB15/TX0000000001.DAT")), ViewText(frm.cmdView))
    End Sub

    <Fact>
    Public Sub ReceivedViewTranslateAndReextract()
        Dim strApp As String = DocFolder("D5EDI07")
        Sql("INSERT INTO XDocument VALUES ('RESPIB15', 'Respon PIB', 'EDIFACT', '', 'RESPIB15.CFG', 'RESPIB15.MAP', '20240105:101010')")
        Sql("INSERT INTO XPartner (edinumber, localname, snrf, usecert) VALUES ('D5EDI98', 'PARTNER2', '1', '0')")
        Dim strEdifact As String = File.ReadAllText(Path.Combine(TestBin, "Data", "RESPIB15.EDI"))
        StoreTransaction("PARTNER2", "RESPIB15", "RX", "Received", strEdifact)
        ' The same document and SNRF from a second partner is translated by the same press.
        Sql("INSERT INTO XPartner (edinumber, localname, snrf, usecert) VALUES ('D5EDI97', 'PARTNER3', '1', '0')")
        StoreTransaction("PARTNER3", "RESPIB15", "RX", "Received", strEdifact)
        Dim frm As New frmReceived
        frm.Show()
        Items(frm, "lvReceived")(0).Selected = True
        ViewText(frm.cmdView)
        ' frmInfo keeps the decoded EDIFACT and its signature, and the signature validates against
        ' that text.
        Assert.Equal(strEdifact, X2.My.MyProject.Forms.frmInfo.strEdifact)
        Assert.True(ValidsignatureStrSHA256(strEdifact, X2.My.MyProject.Forms.frmInfo.strSignature))

        frm.cmdTranslate.PerformClick()
        ' Column 6 is the status, and both partners' rows are translated by one press.
        Assert.Equal({"Translated", "Translated"}, Items(frm, "lvReceived").Cast(Of ListViewItem).Select(Function(i) i.SubItems(6).Text))
        Assert.StartsWith("HD5DOC0000120240106OK " & Environment.NewLine & "NBARANG+DOKUMEN: LENGKAP", File.ReadAllText(Path.Combine(strApp, "RESPIB15.FLT")))
        Items(frm, "lvReceived")(0).Selected = True
        frm.cmdReextract.PerformClick()
        ' Re-extract puts the selected row back to Received.
        Assert.Equal("Received", Items(frm, "lvReceived")(0).SubItems(6).Text)
    End Sub

    ''' <summary>Copies a certificate of the test data into the app folder's cer folder.</summary>
    Private Shared Sub CopyCer(ByVal strApp As String, ByVal strFile As String)
        Directory.CreateDirectory(Path.Combine(strApp, "cer"))
        File.Copy(Path.Combine(TestBin, "Data", strFile), Path.Combine(strApp, "cer", strFile))
    End Sub

    ''' <summary>
    ''' Add with certificates (XPartner.usecert '1'): signed with an own .pfx made now, encrypted for
    ''' the partner's partner.cer; the partner, holding partner.pfx, then views and translates it.
    ''' </summary>
    <Fact>
    Public Sub AddWithCertificatesIsViewedAndTranslatedByThePartner()
        Dim strApp As String = OutboundFolder("F5EDI02")
        CopyCer(strApp, "partner.cer")
        ' Makes own.pfx, moved into cer for signing, and own.cer, given to the receiver below.
        MakeCertificate(strApp, "own", "ownpass", "/CN=F5")
        File.Move(Path.Combine(strApp, "own.pfx"), Path.Combine(strApp, "cer", "own.pfx"))
        Sql("INSERT INTO XCer (filenamex, namecertificate) VALUES ('partner.cer', 'PARTNERCER')")
        Sql("UPDATE XPartner SET usecert = '1', cername = 'PARTNERCER'")
        ' ADDFILE gets the own .pfx name and password after the input file.
        Dim strOut As String = Run("mono", "X2.Launcher.exe ADDFILE DOKPIB15.TXT own.pfx ownpass", strApp)
        Dim strFile As String = CStr(Scalar("SELECT filename FROM XTransaction WHERE status = 'Queued'"))
        Assert.True(strFile IsNot Nothing, strOut & File.ReadAllText(Path.Combine(strApp, "errlog")))

        ' A second folder now becomes the app folder, so the rows and files that follow belong to
        ' the receiver.
        Dim strReceiver As String = DocFolder("F5EDI03")
        CopyCer(strReceiver, "partner.pfx")
        File.Copy(Path.Combine(strApp, "own.cer"), Path.Combine(strReceiver, "cer", "own.cer"))
        Sql("INSERT INTO XCer (filenamex, namecertificate) VALUES ('own.cer', 'SENDERCER')")
        ' usecert is '0' while StoreTransaction writes an empty placeholder. The sender's queued
        ' file is then copied over it, and only after that is usecert set to '1'.
        Sql("INSERT INTO XPartner (edinumber, localname, snrf, usecert, cername) VALUES ('F5EDI02', 'SENDER', '1', '0', 'SENDERCER')")
        ' The receiver's own certificate and password, used to open files encrypted for
        ' partner.cer.
        cerfileconfig = "partner.pfx"
        cerpasswordconfig = "secret"
        StoreTransaction("SENDER", "DOKPIB15", "RX", "Received", "")
        File.Copy(Path.Combine(strApp, strFile.Replace("\", "/")), Path.Combine(strReceiver, "Doc/20240106/DOKPIB15/RX0000000001.DAT"), True)
        Sql("UPDATE XPartner SET usecert = '1'")
        Dim frm As New frmReceived
        frm.Show()
        Items(frm, "lvReceived")(0).Selected = True
        ViewText(frm.cmdView)
        Dim strEdifact As String = X2.My.MyProject.Forms.frmInfo.strEdifact
        Assert.StartsWith("UNB+UNOA:2+X2+PARTNER+20240105+D5DOC00001'", strEdifact)
        ' The decoded text's signature is checked with the sender's own.cer.
        Assert.True(validate_sign(strEdifact, "own.cer", "", X2.My.MyProject.Forms.frmInfo.strSignature))
        frm.cmdTranslate.PerformClick()
        Assert.Equal("Translated", Items(frm, "lvReceived")(0).SubItems(6).Text)
    End Sub

    <Fact>
    Public Sub ValidateSignAcceptsPartnersSignatureAndRefusesTamperedText()
        Dim strApp As String = DocFolder("D5EDI08")
        CopyCer(strApp, "partner.cer")
        Dim objCert As New Chilkat.Cert
        ' The signature is made directly with Chilkat: the private key of partner.pfx signs with
        ' SHA-1, base64 encoded.
        objCert.LoadPfxFile(Path.Combine(TestBin, "Data", "partner.pfx"), "secret")
        Dim objRsa As New Chilkat.Rsa
        objRsa.UnlockComponent("test")
        objRsa.EncodingMode = "base64"
        objRsa.ImportPrivateKey(objCert.ExportPrivateKey().GetXml())
        Dim strSignature As String = objRsa.SignStringENC("BGM+D5DOC00001'", "SHA-1")
        ' A valid and a changed text, with the document number 00001 turned into 00002, are both
        ' checked without any message box.
        Using answer As New MsgBoxAnswer
            Assert.True(validate_sign("BGM+D5DOC00001'", "partner.cer", "", strSignature))
            Assert.False(validate_sign("BGM+D5DOC00002'", "partner.cer", "", strSignature))
            Assert.Empty(answer.Texts)
        End Using
    End Sub
End Class
