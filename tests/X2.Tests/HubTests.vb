''' <summary>
''' The connection jobs against the hub stand-in (stubs/X2Service), started per test on a free
''' loopback port; X2 runs behind the online-activation gate, as the scheduler calls it.
''' </summary>
Public Class HubTests
    Implements IDisposable

    Private objHub As Process
    Private strServer As String

    Private Sub StartHub(ByVal ParamArray edinumbers() As String)
        Dim objPort As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        objPort.Start()
        strServer = "127.0.0.1:" & CType(objPort.LocalEndpoint, Net.IPEndPoint).Port
        objPort.Stop()
        Dim objInfo As New ProcessStartInfo("mono", "X2Service.exe " & Split(strServer, ":")(1) & " " & Join(edinumbers, " "))
        objInfo.WorkingDirectory = TestBin
        objInfo.UseShellExecute = False
        objInfo.RedirectStandardOutput = True
        objHub = Process.Start(objInfo)
        objHub.StandardOutput.ReadLine()
        ' What Sub Main reads from the registry: the default timeout, and no retry.
        strtimeout = 100000
        strtryconnect = 0
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If objHub IsNot Nothing AndAlso Not objHub.HasExited Then objHub.Kill()
    End Sub

    ''' <summary>A fresh activated app folder, also the current folder as Sub Main makes it.</summary>
    Private Function NewApp(ByVal strEdinumber As String) As String
        NewAppFolder()
        Activate(strEdinumber, strServer)
        ChDir(appPath)
        Return appPath
    End Function

    ''' <summary>Switches X2 back to an app folder made earlier by NewApp.</summary>
    Private Sub UseAppFolder(ByVal strFolder As String, ByVal strEdinumber As String)
        closeConn()
        appPath = strFolder
        conn = Activator.CreateInstance(conn.GetType(), "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strFolder & "\XData.ext")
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
        Assert.True(X2.My.MyProject.Forms.frmConnection.Connection())
        Assert.Equal("Active", Scalar("SELECT status FROM XRelationship"))
        Assert.Equal("Delivered", Scalar("SELECT status FROM XTransaction WHERE trans_type = 'S' AND snrf = 'SNRF1'"))
        Assert.DoesNotContain("ERROR", File.ReadAllText(Path.Combine(strA, "errlog")))

        Dim strB As String = NewApp("H4EDI02")
        AddPartner("H4EDI01", "Alpha", "R")
        Assert.True(X2.My.MyProject.Forms.frmConnection.Connection())
        Assert.Equal("Active/Bilateral", Scalar("SELECT status FROM XRelationship"))
        Assert.Equal("Received", Scalar("SELECT status FROM XTransaction WHERE trans_type = 'R' AND edinumber = 'H4EDI01' AND snrf = 'SNRF1'"))
        Dim strFile As String = CStr(Scalar("SELECT filename FROM XTransaction WHERE trans_type = 'R'"))
        Assert.StartsWith("Doc\" & Format(Now, "yyyyMMdd") & "\ORDERS\RX", strFile)
        Assert.Equal(strContent, File.ReadAllText(Path.Combine(strB, strFile.Replace("\", "/"))))

        UseAppFolder(strA, "H4EDI01")
        Assert.True(X2.My.MyProject.Forms.frmConnection.Connection())
        Assert.Equal("Completed", Scalar("SELECT status FROM XTransaction WHERE trans_type = 'S' AND snrf = 'SNRF1'"))
    End Sub
End Class
