' X2Service: stand-in for the messaging hub that X2's fenrevo.Services proxy calls (SOAP 1.1
' document/literal, namespace http://service.x2/, POST to http://127.0.0.1:PORT/X2Service/Services?WSDL).
'
' Usage: X2Service.exe PORT EDI[:PASSWORD] [EDI[:PASSWORD] ...]
'   e.g. X2Service.exe 8099 EDI1:PASS1 EDI2
' Each EDI number listed may log in; one given without a password accepts any password (string0, the
' client's registry value "ul"). State lives in memory while the program runs.
'
' Answers, as the client (mdlCommunication.vb) reads them:
'   login            SESSION|OK, or "1" (unknown EDI number or wrong password: "Unauthorized user")
'   insertTP         0 done, 1 not authorized, 2 relationship exists, 3 invalid partner EDI number, 9 bad direction
'   deleteTP/amendTP 0 done, 1 not authorized, 2 (amendTP) target exists, 3 no such relationship
'   listRelationship partner,aprf,direction,code,usecert   code 0 Active (only this side registered),
'                    1 Active/Bilateral (the partner registered the opposite direction); else "no records found"
'   sendDocument     0 delivered, 1 empty file, 2 not authorized, 3 unknown partner, 4 duplicate aprf+snrf,
'                    7 no relationship (sender registered no partner,aprf,S)
'   listMailBox      id,sender,aprf,snrf,yyyyMMddHHmmssff,status   status N new, A fetched (D purged: not listed)
'   listPostbox      id,receiver,aprf,snrf,yyyyMMddHHmmssff,status status 0 delivered, 1 completed (fetched);
'                    the date is the fetch time once fetched, else the send time
'   listMailBox/listPostbox: "no record found" when empty, "user not authorized" on a bad session
'   extractDocByte   the UTF-8 bytes of the string sendDocument got; updateStatusMB marks it fetched
'   deleteMailbox    number of messages fetched more than DAY days ago purged from the mailbox (the sender's
'                    postbox keeps them), -1 not authorized
'   versionChecking  0 the client is up to date (this hub offers no newer version), -1 not authorized
'   wscUserProfile / wscUpdateUserProfile  licence side: always refused ("no record found"; a fault for the Sub)
' Anything else (unknown id, bad session in extractDocByte, other operations) is a SOAP fault.
Module Hub
    Class Rel
        Public Owner, Partner, Aprf, Direction, UseCert As String
    End Class

    Class Msg
        Public Id As Long
        Public Sender, Receiver, Aprf, Snrf, FileType, Status As String
        Public Length As Long
        Public Content() As Byte
        Public Sent, Fetched As Date
    End Class

    Private Const Ns As String = "http://service.x2/"
    Private Users As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Private Sessions As New Dictionary(Of String, String)
    Private Rels As New List(Of Rel)
    Private Msgs As New List(Of Msg)
    Private NextId As Long = 1

    Sub Main(ByVal args() As String)
        Dim port As Integer
        If args.Length < 2 OrElse Not Integer.TryParse(args(0), port) Then
            Console.Error.WriteLine("usage: X2Service.exe PORT EDI[:PASSWORD] [EDI[:PASSWORD] ...]")
            Environment.Exit(2)
        End If
        For i As Integer = 1 To args.Length - 1
            Dim k As Integer = InStr(args(i), ":")
            If k > 0 Then Users(Left(args(i), k - 1)) = Mid(args(i), k + 1) Else Users(args(i)) = Nothing
        Next
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/X2Service/")
        listener.Start()
        Console.WriteLine("X2Service listening on http://127.0.0.1:" & port & "/X2Service/Services")
        Do
            Serve(listener.GetContext())
        Loop
    End Sub

    Private Sub Serve(ByVal ctx As HttpListenerContext)
        Dim body As String
        Try
            Dim doc As New XmlDocument
            doc.Load(ctx.Request.InputStream)
            Dim op As XmlElement = Nothing
            For Each n As XmlNode In doc.GetElementsByTagName("Body", "http://schemas.xmlsoap.org/soap/envelope/")(0).ChildNodes
                If TypeOf n Is XmlElement Then op = n : Exit For
            Next
            Console.WriteLine(op.LocalName)
            body = "<ns2:" & op.LocalName & "Response xmlns:ns2=""" & Ns & """>" & Returns(Dispatch(op)) & "</ns2:" & op.LocalName & "Response>"
            ctx.Response.StatusCode = 200
        Catch ex As Exception
            Console.WriteLine("fault: " & ex.Message)
            body = "<S:Fault><faultcode>S:Server</faultcode><faultstring>" & Esc(ex.Message) & "</faultstring></S:Fault>"
            ctx.Response.StatusCode = 500
        End Try
        Dim bytes() As Byte = Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""utf-8""?><S:Envelope xmlns:S=""http://schemas.xmlsoap.org/soap/envelope/""><S:Body>" & body & "</S:Body></S:Envelope>")
        ctx.Response.ContentType = "text/xml; charset=utf-8"
        ctx.Response.ContentLength64 = bytes.Length
        ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
        ctx.Response.Close()
    End Sub

    Private Function Returns(ByVal r As Object) As String
        If r Is Nothing Then Return ""
        If TypeOf r Is Byte() Then Return "<return>" & Convert.ToBase64String(r) & "</return>"
        If TypeOf r Is String() Then
            Dim s As New StringBuilder
            For Each line As String In r
                s.Append("<return>").Append(Esc(line)).Append("</return>")
            Next
            Return s.ToString
        End If
        Return "<return>" & Esc(CStr(r)) & "</return>"
    End Function

    Private Function Esc(ByVal s As String) As String
        Return System.Security.SecurityElement.Escape(s)
    End Function

    Private Function P(ByVal op As XmlElement, ByVal name As String) As String
        For Each n As XmlNode In op.ChildNodes
            If n.LocalName = name Then Return n.InnerText
        Next
        Return ""
    End Function

    Private Function Same(ByVal a As String, ByVal b As String) As Boolean
        Return String.Equals(a, b, StringComparison.OrdinalIgnoreCase)
    End Function

    Private Function Stamp(ByVal d As Date) As String
        Return d.ToString("yyyyMMddHHmmssff", Globalization.CultureInfo.InvariantCulture)
    End Function

    ' The EDI number of the session, or Nothing when the session is unknown or (if given) userEDI is not its owner.
    Private Function Auth(ByVal op As XmlElement, Optional ByVal checkEdi As Boolean = True) As String
        Dim who As String = Nothing
        If Not Sessions.TryGetValue(P(op, "sessionNumber"), who) Then Return Nothing
        If checkEdi AndAlso Not Same(who, P(op, "userEDI")) Then Return Nothing
        Return who
    End Function

    Private Function FindRel(ByVal owner As String, ByVal partner As String, ByVal aprf As String, ByVal direction As String) As Rel
        Return Rels.Find(Function(r) Same(r.Owner, owner) AndAlso Same(r.Partner, partner) AndAlso Same(r.Aprf, aprf) AndAlso r.Direction = direction)
    End Function

    Private Function FindMsg(ByVal id As Long) As Msg
        Dim m As Msg = Msgs.Find(Function(x) x.Id = id)
        If m Is Nothing Then Throw New Exception("no record found")
        Return m
    End Function

    Private Function OrEmpty(ByVal lines As List(Of String), ByVal empty As String) As String()
        If lines.Count = 0 Then lines.Add(empty)
        Return lines.ToArray
    End Function

    Private Function Dispatch(ByVal op As XmlElement) As Object
        Dim partner As String = P(op, "partnerEDI"), aprf As String = P(op, "aprf"), direction As String = P(op, "direction")
        Dim r As Rel, m As Msg, lines As New List(Of String)
        Dim who As String = Auth(op)
        Select Case op.LocalName
            Case "login"
                Dim edi As String = P(op, "userEDI"), pw As String = Nothing
                If Not Users.TryGetValue(edi, pw) OrElse (pw IsNot Nothing AndAlso pw <> P(op, "string0")) Then Return "1"
                Dim s As String = Guid.NewGuid.ToString("N")
                Sessions(s) = edi
                Return s & "|OK"
            Case "insertTP"
                If who Is Nothing Then Return 1
                If Not Users.ContainsKey(partner) OrElse Same(partner, who) Then Return 3
                If direction <> "S" AndAlso direction <> "R" Then Return 9
                If FindRel(who, partner, aprf, direction) IsNot Nothing Then Return 2
                Rels.Add(New Rel With {.Owner = who, .Partner = partner, .Aprf = aprf, .Direction = direction, .UseCert = P(op, "usecert")})
                Return 0
            Case "listRelationship"
                If who Is Nothing Then Return New String() {"user not authorized"}
                For Each r In Rels.FindAll(Function(x) Same(x.Owner, who))
                    Dim code As String = If(FindRel(r.Partner, r.Owner, r.Aprf, If(r.Direction = "S", "R", "S")) Is Nothing, "0", "1")
                    lines.Add(r.Partner & "," & r.Aprf & "," & r.Direction & "," & code & "," & r.UseCert)
                Next
                Return OrEmpty(lines, "no records found")
            Case "deleteTP"
                If who Is Nothing Then Return 1
                r = FindRel(who, partner, aprf, direction)
                If r Is Nothing Then Return 3
                Rels.Remove(r)
                Return 0
            Case "amendTP"
                If who Is Nothing Then Return 1
                r = FindRel(who, partner, aprf, direction)
                If r Is Nothing Then Return 3
                Dim newDirection As String = P(op, "newDirection")
                If newDirection <> direction AndAlso FindRel(who, partner, aprf, newDirection) IsNot Nothing Then Return 2
                r.Direction = newDirection
                r.UseCert = P(op, "newUseCert")
                Return 0
            Case "sendDocument"
                If who Is Nothing Then Return 2
                If Not Users.ContainsKey(partner) Then Return 3
                If FindRel(who, partner, aprf, "S") Is Nothing Then Return 7
                Dim snrf As String = P(op, "snrf")
                If Msgs.Exists(Function(x) Same(x.Sender, who) AndAlso Same(x.Receiver, partner) AndAlso Same(x.Aprf, aprf) AndAlso x.Snrf = snrf) Then Return 4
                Dim content As String = P(op, "fileStream")
                If content = "" Then Return 1
                Msgs.Add(New Msg With {.Id = NextId, .Sender = who, .Receiver = partner, .Aprf = aprf, .Snrf = snrf, .FileType = P(op, "fileType"),
                         .Length = CLng(P(op, "fileLength")), .Content = Encoding.UTF8.GetBytes(content), .Sent = Now, .Status = "N"})
                NextId = NextId + 1
                Return 0
            Case "listMailBox"
                If who Is Nothing Then Return New String() {"user not authorized"}
                Dim status As String = P(op, "status")
                For Each m In Msgs.FindAll(Function(x) Same(x.Receiver, who) AndAlso x.Status <> "D" AndAlso (status = "" OrElse x.Status = status))
                    lines.Add(m.Id & "," & m.Sender & "," & m.Aprf & "," & m.Snrf & "," & Stamp(m.Sent) & "," & m.Status)
                Next
                Return OrEmpty(lines, "no record found")
            Case "extractDocByte"
                who = Auth(op, False)
                If who Is Nothing Then Throw New Exception("user not authorized")
                m = FindMsg(CLng(P(op, "id")))
                If Not Same(m.Receiver, who) OrElse m.Status = "D" Then Throw New Exception("no record found")
                Return m.Content
            Case "updateStatusMB"
                m = FindMsg(CLng(P(op, "id")))
                m.Status = "A"
                m.Fetched = Now
                Return Nothing
            Case "listPostbox"
                If who Is Nothing Then Return New String() {"user not authorized"}
                For Each m In Msgs.FindAll(Function(x) Same(x.Sender, who))
                    lines.Add(m.Id & "," & m.Receiver & "," & m.Aprf & "," & m.Snrf & "," & Stamp(If(m.Status = "N", m.Sent, m.Fetched)) & "," & If(m.Status = "N", "0", "1"))
                Next
                Return OrEmpty(lines, "no record found")
            Case "deleteMailbox"
                If who Is Nothing Then Return -1
                Dim limit As Date = Now.AddDays(-CInt(P(op, "day")))
                Dim purged As List(Of Msg) = Msgs.FindAll(Function(x) Same(x.Receiver, who) AndAlso x.Status = "A" AndAlso x.Fetched < limit)
                For Each m In purged
                    m.Status = "D"
                Next
                Return purged.Count
            Case "versionChecking"
                If who Is Nothing Then Return -1
                Return 0
            Case "wscUserProfile"
                Return "no record found"
            Case "wscUpdateUserProfile"
                Throw New Exception("no record found")
        End Select
        Throw New Exception("operation not served: " & op.LocalName)
    End Function
End Module
