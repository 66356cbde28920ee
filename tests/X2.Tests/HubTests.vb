''' <summary>
''' The connection jobs against the hub stand-in (stubs/X2Service), started per test on a free
''' loopback port; X2 runs behind the online-activation gate, as the scheduler calls it.
''' </summary>
Public Class HubTests
    Implements IDisposable

    ''' <summary>
    ''' The hub process of the current test, killed in Dispose.
    ''' </summary>
    Private objHub As Process
    Private strServer As String

    Private Sub StartHub(ByVal ParamArray edinumbers() As String)
        ' Port 0 lets the system choose a free loopback port. The listener is stopped right after,
        ' so the hub can bind it. The hub gets that port and the EDI numbers it accepts.
        Dim objPort As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        objPort.Start()
        strServer = "127.0.0.1:" & CType(objPort.LocalEndpoint, Net.IPEndPoint).Port
        objPort.Stop()
        Dim objInfo As New ProcessStartInfo("mono", "X2Service.exe " & Split(strServer, ":")(1) & " " & Join(edinumbers, " "))
        objInfo.WorkingDirectory = TestBin
        objInfo.UseShellExecute = False
        objInfo.RedirectStandardOutput = True
        objHub = Process.Start(objInfo)
        ' Blocks until the hub writes its first output line, so no session starts before it is up.
        objHub.StandardOutput.ReadLine()
        ' What Sub Main reads from the registry: the default timeout, and no retry.
        strtimeout = 100000
        strtryconnect = 0
    End Sub

    ''' <summary>
    ''' xUnit calls this after each test. It stops a still running hub and restores the working
    ''' folder.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If objHub IsNot Nothing AndAlso Not objHub.HasExited Then objHub.Kill()
        ChDir(TestBin)
    End Sub

    ''' <summary>A fresh activated app folder, also the current folder as Sub Main makes it.</summary>
    Private Function NewApp(ByVal strEdinumber As String) As String
        ' The folder made here is read back through appPath. Activation names this test's hub as
        ' server.
        NewAppFolder()
        Activate(strEdinumber, strServer)
        ChDir(appPath)
        Return appPath
    End Function

    ''' <summary>Switches X2 back to an app folder made earlier by NewApp.</summary>
    Private Sub UseAppFolder(ByVal strFolder As String, ByVal strEdinumber As String)
        UseFolder(strFolder)
        ' The EDI number is set by hand to the folder's own.
        myEdinumber = strEdinumber
        ChDir(appPath)
    End Sub

    ''' <summary>A partner with one relationship still Pending, as frmAddPartner/frmAddRelationship leave them.</summary>
    Private Sub AddPartner(ByVal strEdinumber As String, ByVal strLocalname As String, ByVal strDirection As String)
        Sql("INSERT INTO XPartner (edinumber, localname, usecert) VALUES (?, ?, '0')", strEdinumber, strLocalname)
        Sql("INSERT INTO XRelationship (edinumber, aprf, doc_name, direction, status) VALUES (?, 'ORDERS', 'Orders', ?, 'Pending')", strEdinumber, strDirection)
    End Sub

    ''' <summary>An outbound file as the queue writes it (ChkUseCert) and its Queued row.</summary>
    Private Function Queue(ByVal strPartner As String, ByVal strLocalname As String, ByVal strSnrf As String) As String
        ' The content ends with the SNRF, so each queued file differs. The row names the file
        ' relative to the app folder.
        Dim strContent As String = ChkUseCert("UNB+UNOA:1+H4'" & strSnrf, strLocalname)
        File.WriteAllText(Path.Combine(appPath, strSnrf & ".EDI"), strContent)
        Sql("INSERT INTO XTransaction (edinumber, aprf, snrf, trans_type, status, filename) VALUES (?, 'ORDERS', ?, 'O', 'Queued', ?)", strPartner, strSnrf, strSnrf & ".EDI")
        Return strContent
    End Function

    <Fact>
    Public Sub TwoAppFoldersExchangeADocumentThroughTheHub()
        StartHub("H4EDI01", "H4EDI02")
        Dim strA As String = NewApp("H4EDI01")
        AddPartner("H4EDI02", "Bravo", "S")
        Dim strContent As String = Queue("H4EDI02", "Bravo", "SNRF1")
        ' The row queued with type 'O' is found after the session as type 'S' and Delivered, and
        ' the Pending relationship becomes Active.
        Assert.True(X2.My.MyProject.Forms.frmConnection.Connection())
        Assert.Equal("Active", Scalar("SELECT status FROM XRelationship"))
        Assert.Equal("Delivered", Scalar("SELECT status FROM XTransaction WHERE trans_type = 'S' AND snrf = 'SNRF1'"))
        Assert.DoesNotContain("ERROR", File.ReadAllText(Path.Combine(strA, "errlog")))

        ' The second folder is partner H4EDI02, with a receiving relationship to H4EDI01.
        Dim strB As String = NewApp("H4EDI02")
        AddPartner("H4EDI01", "Alpha", "R")
        ' The received file goes into the app folder whatever the working folder is.
        ChDir(TestBin)
        Assert.True(X2.My.MyProject.Forms.frmConnection.Connection())
        Assert.Equal("Active/Bilateral", Scalar("SELECT status FROM XRelationship"))
        Assert.Equal("Received", Scalar("SELECT status FROM XTransaction WHERE trans_type = 'R' AND edinumber = 'H4EDI01' AND snrf = 'SNRF1'"))
        Dim strFile As String = CStr(Scalar("SELECT filename FROM XTransaction WHERE trans_type = 'R'"))
        Assert.StartsWith("Doc\" & Format(Now, "yyyyMMdd") & "\ORDERS\RX", strFile)
        ' The received file holds exactly the bytes the sender queued.
        Assert.Equal(strContent, File.ReadAllText(Path.Combine(strB, strFile.Replace("\", "/"))))

        UseAppFolder(strA, "H4EDI01")
        ' Back in the first folder, a third session raises the sent row to Completed.
        Assert.True(X2.My.MyProject.Forms.frmConnection.Connection())
        Assert.Equal("Completed", Scalar("SELECT status FROM XTransaction WHERE trans_type = 'S' AND snrf = 'SNRF1'"))
    End Sub

    <Fact>
    Public Sub FileOfSeveralLinesIsSentWithItsLineBreaks()
        StartHub("H4EDI01", "H4EDI02")
        NewApp("H4EDI01")
        AddPartner("H4EDI02", "Bravo", "S")
        Queue("H4EDI02", "Bravo", "SNRF1")
        ' The queued file is replaced by two CRLF-ended lines.
        File.WriteAllText(Path.Combine(appPath, "SNRF1.EDI"), "LINE1" & vbCrLf & "LINE2" & vbCrLf)
        Assert.True(X2.My.MyProject.Forms.frmConnection.Connection())
        ' The web service client then logs in as the receiver. The session id is before the first
        ' '|', and the first mailbox entry's id is before its first ','. The fetched bytes are
        ' compared as UTF-8 with the line breaks intact.
        Dim cx As New fenrevo.Services With {.Url = "http://" & strServer & "/X2Service/Services?WSDL"}
        Dim strSession As String = Split(cx.login("H4EDI02", ""), "|")(0)
        Dim strId As String = Split(cx.listMailBox(strSession, "", "H4EDI02", "N")(0), ",")(0)
        Assert.Equal("LINE1" & vbCrLf & "LINE2" & vbCrLf, Text.Encoding.UTF8.GetString(cx.extractDocByte(strSession, CLng(strId))))
    End Sub

    <Fact>
    Public Sub TamperedDocumentIsReceivedAsSignatureNotValid()
        StartHub("F5EDI11", "F5EDI12")
        Dim strA As String = NewApp("F5EDI11")
        AddPartner("F5EDI12", "Bravo", "S")
        Dim strContent As String = Queue("F5EDI12", "Bravo", "SNRF1")
        ' Index 40 is flipped the same way as in the command tests, so the signature no longer
        ' matches.
        File.WriteAllText(Path.Combine(strA, "SNRF1.EDI"), strContent.Substring(0, 40) & If(strContent(40) = "0"c, "1", "0") & strContent.Substring(41))
        Assert.True(X2.My.MyProject.Forms.frmConnection.Connection())
        NewApp("F5EDI12")
        AddPartner("F5EDI11", "Alpha", "R")
        Assert.True(X2.My.MyProject.Forms.frmConnection.Connection())
        Assert.Equal("Signature Not valid", Scalar("SELECT status FROM XTransaction WHERE trans_type = 'R'"))
    End Sub

    <Fact>
    Public Sub UnknownEdinumberFailsLoginAndSendsNothing()
        StartHub("H4EDI01")
        NewApp("H4EDI09")
        AddPartner("H4EDI01", "Alpha", "S")
        Queue("H4EDI01", "Alpha", "SNRF1")
        Assert.False(X2.My.MyProject.Forms.frmConnection.Connection())
        Assert.Equal("Unauthorized user", Scalar("SELECT log_desc FROM XLog WHERE log_action = 'admin: Login Fail'"))
        Assert.Equal("Pending", Scalar("SELECT status FROM XRelationship"))
        Assert.Equal("Queued", Scalar("SELECT status FROM XTransaction"))
    End Sub

    <Fact>
    Public Sub SendErrorsFromTheHubAndTheLocalRelationshipAreKeptOnTheRows()
        StartHub("H4EDI01", "H4EDI02")
        NewApp("H4EDI01")
        AddPartner("H4EDI02", "Bravo", "S")
        ' Setup: SNRF1 ORDERS and SNRF3 INVOIC go to Bravo. SNRF2 INVOIC and SNRF4 ORDERS go to
        ' Charlie, H4EDI03, whom the hub does not know and whose ORDERS relationship is still
        ' Pending. Each failure's text is stored on its own row.
        AddPartner("H4EDI03", "Charlie", "S")
        Sql("INSERT INTO XRelationship (edinumber, aprf, doc_name, direction, status) VALUES ('H4EDI03', 'INVOIC', 'Invoice', 'S', 'Active')")
        Sql("INSERT INTO XRelationship (edinumber, aprf, doc_name, direction, status) VALUES ('H4EDI02', 'INVOIC', 'Invoice', 'S', 'Active')")
        Queue("H4EDI02", "Bravo", "SNRF1")
        Queue("H4EDI03", "Charlie", "SNRF2")
        Sql("UPDATE XTransaction SET aprf = 'INVOIC' WHERE snrf = 'SNRF2'")
        Queue("H4EDI02", "Bravo", "SNRF3")
        Sql("UPDATE XTransaction SET aprf = 'INVOIC' WHERE snrf = 'SNRF3'")
        Queue("H4EDI03", "Charlie", "SNRF4")
        Assert.True(X2.My.MyProject.Forms.frmConnection.Connection())
        Assert.Equal("Delivered", Scalar("SELECT status FROM XTransaction WHERE snrf = 'SNRF1'"))
        Assert.Equal("Trading partner does not exists", Scalar("SELECT error_msg FROM XTransaction WHERE snrf = 'SNRF2'"))
        Assert.Equal("Business relationship will not permit transmission of the file", Scalar("SELECT error_msg FROM XTransaction WHERE snrf = 'SNRF3'"))
        Assert.Equal("Partner relationship will not permit transmission of the file", Scalar("SELECT error_msg FROM XTransaction WHERE snrf = 'SNRF4'"))
        ' After Resend on SNRF1, the next session stores Duplicate File on that row.
        Resend("Bravo", "ORDERS", "SNRF1", "Delivered")
        Assert.True(X2.My.MyProject.Forms.frmConnection.Connection())
        Assert.Equal("Duplicate File", Scalar("SELECT error_msg FROM XTransaction WHERE snrf = 'SNRF1'"))
    End Sub

    <Fact>
    Public Sub RelationshipCodesFromTheHubSetTheStatus()
        NewAppFolder()
        Activate("H4EDI01")
        For Each strAprf As String In New String() {"ORDERS", "INVOIC", "DESADV", "RECADV"}
            Sql("INSERT INTO XRelationship (edinumber, aprf, direction, status) VALUES ('H4EDI02', ?, 'S', 'Pending')", strAprf)
        Next
        ' The fourth field sets the status: 0 gives Active, 1 Active/Bilateral, 9 Errors, and 5
        ' leaves it Pending.
        ParsingRelationship("H4EDI02,ORDERS,S,0,0")
        ParsingRelationship("H4EDI02,INVOIC,S,1,0")
        ParsingRelationship("H4EDI02,DESADV,S,9,0")
        ParsingRelationship("H4EDI02,RECADV,S,5,0")
        Assert.Equal("Active,Active/Bilateral,Errors,Pending", Scalar("SELECT group_concat(status) FROM XRelationship"))
    End Sub

    <Fact>
    Public Sub PostboxCodesFromTheHubSetTheSentStatus()
        NewAppFolder()
        Activate("H4EDI01")
        For Each strSnrf As String In New String() {"SNRF1", "SNRF2", "SNRF3"}
            Sql("INSERT INTO XTransaction (edinumber, aprf, snrf, trans_type, status) VALUES ('H4EDI02', 'ORDERS', ?, 'S', 'Delivered')", strSnrf)
        Next
        ' The last field sets the status: 0 leaves Delivered, 1 gives Completed and 7 Errors. The
        ' 16-digit fifth field is stored as its first eight digits, a colon, then the rest.
        ParsingTransactions("1,H4EDI02,ORDERS,SNRF1,2026121811280000,0")
        ParsingTransactions("2,H4EDI02,ORDERS,SNRF2,2026121811290000,1")
        ParsingTransactions("3,H4EDI02,ORDERS,SNRF3,2026121811300000,7")
        Assert.Equal("Delivered,Completed,Errors", Scalar("SELECT group_concat(status) FROM XTransaction"))
        Assert.Equal("20261218:11290000", Scalar("SELECT datetime4 FROM XTransaction WHERE snrf = 'SNRF2'"))
    End Sub

    <Fact>
    Public Sub NetworkConfigurationSavesAndTestsTheConnection()
        StartHub("H4EDI01")
        NewApp("H4EDI01")
        ' The server is first set to another address, so the save must change it.
        Sql("UPDATE XSetting SET server_name = '127.0.0.1:1'")
        Dim frm As New frmConfiguration
        frm.Show()
        frm.txtServer.Text = strServer
        frm.tbTimeout.Text = "60000"
        frm.tbTryConnect.Text = "2"
        Using answer As New MsgBoxAnswer(DialogResult.Yes)
            ' Timeout and retry count go to the registry under X2 and the EDI number, and the
            ' server goes to XSetting.
            frm.cmdSave.PerformClick()
            Assert.Equal("Save network configuration successfull.", answer.Texts.Last())
        End Using
        Assert.Equal(strServer, Scalar("SELECT server_name FROM XSetting"))
        Assert.Equal("60000", GetSetting("X2", "H4EDI01", "timeout"))
        Assert.Equal("2", GetSetting("X2", "H4EDI01", "tryconnection"))
        frm = New frmConfiguration
        frm.Show()
        Using answer As New MsgBoxAnswer
            ' This button tests the connection. It succeeds once, then fails after the hub is
            ' killed.
            frm.CmdLisenceAgrement.PerformClick()
            objHub.Kill()
            objHub.WaitForExit()
            frm.CmdLisenceAgrement.PerformClick()
            Assert.Equal({"Connection Success.", "Connection Failed."}, answer.Texts)
        End Using
        frm.Close()
    End Sub

    <Fact>
    Public Sub AboutActivationIsRefusedAndUpdateCheckAnswers()
        StartHub("H4EDI01")
        NewApp("H4EDI01")
        Dim frm As New frmabt
        frm.Show()
        Dim strHistory As String = Nothing
        Using dlg As New OnDialog(Of FrmHistoryUpdate)(Sub(history) strHistory = history.lblHistory.Text)
            ' The history dialog's label must contain lastupdate.
            frm.Button2.PerformClick()
        End Using
        Assert.Contains(lastupdate, strHistory)
        Using answer As New MsgBoxAnswer
            ' Registration is refused and the update check reports the running version as current.
            ' The flg and ul settings keep the values below.
            frm.CmdRegister.PerformClick()
            frm.Button1.PerformClick()
            Assert.Equal({"Activation failed, you not have edinumber", "X2 " & vsn & " is up to date"}, answer.Texts)
        End Using
        Assert.Equal("0", GetSetting("X2", "H4EDI01", "flg"))
        Assert.Equal("1234567890", GetSetting("X2", "H4EDI01", "ul"))
        frm.Close()
    End Sub

    ''' <summary>Mono prints only to an installed printer: the pages are drawn on a bitmap instead.</summary>
    <Fact>
    Public Sub LicenceAgreementPrintsItsPages()
        Dim frm As New frmLisenceAgreement
        frm.Show()
        Dim objPage As New Drawing.Bitmap(850, 1100)
        Dim objArgs As Drawing.Printing.PrintPageEventArgs
        Dim intPages As Integer = 0
        Dim objFlags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        ' The protected OnBeginPrint and OnPrintPage are invoked through reflection, so the form's
        ' print handlers draw on a Letter-size bitmap with 100-pixel margins. The loop stops at
        ' 100 pages, and the agreement fits on one.
        GetType(Drawing.Printing.PrintDocument).GetMethod("OnBeginPrint", objFlags).Invoke(frm.PrintDocument1, {New Drawing.Printing.PrintEventArgs})
        Do
            objArgs = New Drawing.Printing.PrintPageEventArgs(Drawing.Graphics.FromImage(objPage), New Drawing.Rectangle(100, 100, 650, 900), New Drawing.Rectangle(0, 0, 850, 1100), Nothing)
            GetType(Drawing.Printing.PrintDocument).GetMethod("OnPrintPage", objFlags).Invoke(frm.PrintDocument1, {objArgs})
            intPages = intPages + 1
        Loop While objArgs.HasMorePages AndAlso intPages < 100
        Assert.Equal(1, intPages)
        frm.Close()
    End Sub

    <Fact>
    Public Sub ScheduledEventRunsTheConnection()
        StartHub("H4EDI01", "H4EDI02")
        NewApp("H4EDI01")
        AddPartner("H4EDI02", "Bravo", "S")
        Queue("H4EDI02", "Bravo", "SNRF1")
        ' The event runs every day, all day, every 15, so running it starts a session at once.
        Sql("INSERT INTO XEvent (event_name, event_desc, event_type, event_day, start_time, end_time, event_interval) VALUES ('H4EVENT', 'All day', '1', '1111111', '00:00', '23:59', 15)")
        Dim frm As New frmScheduller
        frm.Show()
        frm.lvEvent.Items(0).Selected = True
        frm.cmdRun.PerformClick()
        Dim datEnd As Date = Now.AddSeconds(30)
        ' Window messages are pumped for up to 30 seconds until the scheduler records its next
        ' session. The timer is then disabled, so no further session starts before the check.
        While X2.My.MyProject.Forms.frmRunScheduller.myNextSession = "" AndAlso Now < datEnd
            Application.DoEvents()
        End While
        X2.My.MyProject.Forms.frmRunScheduller.Timer2.Enabled = False
        Assert.Equal("Delivered", Scalar("SELECT status FROM XTransaction WHERE snrf = 'SNRF1'"))
        X2.My.MyProject.Forms.frmRunScheduller.Close()
    End Sub

    <Fact>
    Public Sub ConnectCommandRunsTheSessionAndWritesStatusAndLog()
        StartHub("H4EDI01", "H4EDI02")
        Dim strA As String = NewApp("H4EDI01")
        AddPartner("H4EDI02", "Bravo", "S")
        Queue("H4EDI02", "Bravo", "SNRF1")
        Sql("INSERT INTO XTransaction (edinumber, aprf, snrf, trans_type, status, datetime5) VALUES ('H4EDI02', 'BINARY', 'R1', 'R', 'Received', '20261218:101500'), ('H4EDI02', 'BINARY', 'R2', 'R', 'Received', '20261218:101600')")
        Launch(strA, "Connect X2 CON.STA CON.LOG space """"")
        Assert.Equal({"0", "SUCCESS"}, File.ReadAllLines(Path.Combine(strA, "CON.STA")))
        Assert.Equal("Delivered", Scalar("SELECT status FROM XTransaction WHERE trans_type = 'S' AND snrf = 'SNRF1'"))
        ' One line for the sent document and one for each received document.
        Assert.Equal({"SNRF1 Bravo Delivered", "R1 Bravo Received", "R2 Bravo Received"}, File.ReadAllLines(Path.Combine(strA, "CON.LOG")).Select(Function(l) Split(l, " ", 5)(4)))
        ' Without the Leased Line connection type no session runs, and the status says so.
        Sql("UPDATE XSetting SET connection_type = '0'")
        Launch(strA, "Connect X2 CON.STA CON.LOG space """"")
        ' The status file's first line is code 1.
        Assert.Equal("1", File.ReadAllLines(Path.Combine(strA, "CON.STA"))(0))
    End Sub
End Class
