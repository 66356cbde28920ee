''' <summary>
''' A fresh X2 app folder for each test: XData.ext made from XData.sql and an empty errlog, with
''' X2's appPath and connection pointed at it. Message boxes are answered from a timer.
''' </summary>
Module TestApp
    Public ReadOnly TestBin As String = AppDomain.CurrentDomain.BaseDirectory

    Public Function NewAppFolder() As String
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), "x2test", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(strFolder)
        Run("sqlite3", """" & Path.Combine(strFolder, "XData.ext") & """ "".read " & Path.Combine(TestBin, "XData.sql") & """", strFolder)
        File.WriteAllText(Path.Combine(strFolder, "errlog"), "")
        UseFolder(strFolder)
        Return strFolder
    End Function

    ''' <summary>Points X2's appPath and connection at an app folder.</summary>
    Public Sub UseFolder(ByVal strFolder As String)
        closeConn()
        appPath = strFolder
        conn = Activator.CreateInstance(conn.GetType(), "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strFolder & "\XData.ext")
    End Sub

    ''' <summary>The rows and settings that offline activation leaves: XSetting, XModule, flg "0".</summary>
    Public Sub Activate(ByVal strEdinumber As String, Optional ByVal strServer As String = "127.0.0.1:1")
        Sql("INSERT INTO XSetting (edinumber, edipassword, daysdelete, connection_type, server_name, port_number) VALUES (?, 'PASSWORD', '3', 1, ?, '')", strEdinumber, strServer)
        Sql("INSERT INTO XModule (edinumber, company, cmpaddress, contactperson) VALUES (?, 'Test Company', 'Jakarta', 'Tester')", strEdinumber)
        SaveSetting("X2", strEdinumber, "ul", "1234567890")
        SaveSetting("X2", strEdinumber, "flg", "0")
        myEdinumber = strEdinumber
        myUsername = "admin"
    End Sub

    Public Sub Sql(ByVal strSql As String, ByVal ParamArray values() As Object)
        Scalar(strSql, values)
    End Sub

    ''' <summary>Reads or writes the app folder's database directly, beside X2's own connection.</summary>
    Public Function Scalar(ByVal strSql As String, ByVal ParamArray values() As Object) As Object
        Using objConn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & Path.Combine(appPath, "XData.ext"))
            objConn.Open()
            Dim objCmd As New Mono.Data.Sqlite.SqliteCommand(strSql, objConn)
            For Each value As Object In values
                objCmd.Parameters.Add(New Mono.Data.Sqlite.SqliteParameter With {.Value = value})
            Next
            Return objCmd.ExecuteScalar()
        End Using
    End Function

    Public Function Run(ByVal strExe As String, ByVal strArgs As String, ByVal strFolder As String, Optional ByVal intWaitMs As Integer = 60000) As String
        Dim objInfo As New ProcessStartInfo(strExe, strArgs)
        objInfo.WorkingDirectory = strFolder
        objInfo.UseShellExecute = False
        objInfo.RedirectStandardOutput = True
        objInfo.RedirectStandardError = True
        Dim objProc As Process = Process.Start(objInfo)
        Dim strOut As Threading.Tasks.Task(Of String) = objProc.StandardOutput.ReadToEndAsync()
        Dim strErr As Threading.Tasks.Task(Of String) = objProc.StandardError.ReadToEndAsync()
        If Not objProc.WaitForExit(intWaitMs) Then objProc.Kill()
        Return strOut.Result & strErr.Result
    End Function

    ''' <summary>Copies the programs of the test folder into an app folder, for a child process.</summary>
    Public Sub CopyPrograms(ByVal strFolder As String)
        For Each strFile As String In Directory.GetFiles(TestBin)
            If Not strFile.EndsWith(".sql") Then File.Copy(strFile, Path.Combine(strFolder, Path.GetFileName(strFile)), True)
        Next
    End Sub

    ''' <summary>A self-signed certificate made with openssl: strName.cer (DER) and strName.pfx (legacy, as Mono reads it) in the folder.</summary>
    Public Sub MakeCertificate(ByVal strFolder As String, ByVal strName As String, ByVal strPassword As String, ByVal strSubject As String)
        Run("openssl", "req -x509 -newkey rsa:2048 -nodes -keyout k.pem -out c.pem -days 365 -subj """ & strSubject & """", strFolder)
        Run("openssl", "x509 -in c.pem -outform DER -out " & strName & ".cer", strFolder)
        Run("openssl", "pkcs12 -export -legacy -in c.pem -inkey k.pem -passout pass:" & strPassword & " -out " & strName & ".pfx", strFolder)
    End Sub

    ''' <summary>Runs X2.Launcher with the arguments in a child process started in the app folder.</summary>
    Public Function Launch(ByVal strFolder As String, ByVal strArgs As String) As String
        CopyPrograms(strFolder)
        Return Run("mono", "X2.Launcher.exe " & strArgs, strFolder)
    End Function

    ''' <summary>
    ''' Runs an action on the modal dialog of type T once it is shown, then closes it if still
    ''' open. Dispose rethrows what failed inside, or fails if the dialog never showed.
    ''' </summary>
    Public Class OnDialog(Of T As Form)
        Implements IDisposable
        Private WithEvents tmrWait As New Timer With {.Interval = 50}
        Private ReadOnly m_Action As Action(Of T)
        Private m_Shown As Boolean
        Private m_Error As Exception

        Public Sub New(ByVal act As Action(Of T))
            m_Action = act
            tmrWait.Start()
        End Sub

        Private Sub tmrWait_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrWait.Tick
            Dim frm As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
            If frm Is Nothing Then Exit Sub
            tmrWait.Stop()
            m_Shown = True
            Try
                m_Action(frm)
            Catch ex As Exception
                m_Error = ex
            End Try
            If frm.Visible Then frm.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            tmrWait.Stop()
            If m_Error IsNot Nothing Then Throw New Exception("in " & GetType(T).Name, m_Error)
            Assert.True(m_Shown, GetType(T).Name & " was not shown")
        End Sub
    End Class
End Module
