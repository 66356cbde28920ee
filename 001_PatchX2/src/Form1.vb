' Brings a local Jet database and its companion files up to date with two document types, DOKPIB15
' and RESPIB15, when the form loads. The load handler reads every partner's edinumber, adds or
' updates the two xDocument rows, then adds or updates two XRelationship rows per partner. After
' that it writes the config, map and X2.exe files from embedded resources. Every database helper
' opens and closes the one shared conn around a single command, so the calls run strictly one
' after another. Progress goes to ListBox1, with Slepy pausing between steps so each line can be
' seen.
Imports System.IO
Imports System.Text
Imports System.Data.OleDb
Public Class Form1

    ''' <summary>
    ''' The single connection that every query method opens and closes; it points at XData.ext
    ''' beside the executable, which Form1_Load checks for before any query runs.
    ''' </summary>
    Public conn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\XData.ext;Jet OLEDB:Database Password=YOUR_DATABASE_PASSWORD")

    Sub openConn()

        Try
            ' Opening only when closed keeps repeated calls harmless if a caller already holds the
            ' connection open.
            If conn.State = ConnectionState.Closed Then
                conn.Open()
            End If
        Catch ex As Exception
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try

    End Sub

    Sub closeConn()

        Try
            conn.Close()
        Catch ex As Exception
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Decodes the resource bytes with the ASCII encoding to produce the text written to the .CFG
    ''' files.
    ''' </summary>
    Private Function UnicodeBytesToString(ByVal bytes As Byte()) As String
        Return System.Text.Encoding.ASCII.GetString(bytes)
    End Function

    Private Sub Form1_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Showing the form before the long load work makes the progress list visible while the
        ' steps run.
        Show()

        Dim index As Integer = 0

        Try

            ' check if the file exists 
            If File.Exists(Application.StartupPath & "\XData.ext") = False Then
                MsgBox("PatchX2 Harus Satu Folder dengan X2 Enabler")
                End
            End If

            ' The edinumbers are gathered first so the reader can be closed before the per-partner
            ' queries reuse the shared connection.
            Dim dt As New List(Of String)

            openConn()

            Dim sql As String = "SELECT " & _
                        " edinumber " & _
                        "FROM XPartner"

            Dim cmd As New OleDbCommand(sql, conn)
            Dim rd As OleDbDataReader
            rd = cmd.ExecuteReader

            If rd.HasRows Then
                writeText("Check EDInumber")
                Slepy(0.6)
                While rd.Read
                    dt.Add(rd("edinumber").ToString)
                End While
            End If

            rd.Close()
            cmd.Dispose()
            closeConn()

            ' CekDokumen only tests for the DOKPIB15 row; eXeDoc then inserts or updates both
            ' document rows from that one answer.
            Dim cekdoc As Boolean = CekDokumen()
            eXeDoc(cekdoc)

            For Each s As String In dt

                ' Only the DOKPIB15 relationship is checked: if it is absent, both the DOKPIB15
                ' and RESPIB15 rows are inserted, otherwise both are updated.
                If CekRelation(s) = False Then
                    ExeEDI(s)
                Else
                    ExeEDIUpdate(s)
                End If

            Next

            'update
            Dim rawdata() As Byte = My.Resources.DOKPIB15_CFG
            Dim Str As String = UnicodeBytesToString(rawdata)
            ' The relative file name writes into the process's current directory, whereas X2.exe
            ' below is placed under Application.StartupPath.
            IO.File.WriteAllText("DOKPIB15.CFG", Str)
            writeText("Update DOKPIB15.CFG")
            Slepy(0.6)
            Str = My.Resources.DOKPIB15_MAP
            IO.File.WriteAllText("DOKPIB15.MAP", Str)

            writeText("Update DOKPIB15.MAP")
            Slepy(0.6)
            rawdata = My.Resources.RESPIB15_CFG
            Str = UnicodeBytesToString(rawdata)
            IO.File.WriteAllText("RESPIB15.CFG", Str)

            writeText("Update RESPIB15.CFG")
            Slepy(0.6)
            Str = My.Resources.RESPIB15_MAP
            IO.File.WriteAllText("RESPIB15.MAP", Str)

            writeText("Update RESPIB15.MAP")
            Slepy(0.6)
            Dim Path As String = IO.Path.Combine(Application.StartupPath, "X2.exe")
            Dim resArray As Byte() = My.Resources.X2
            ' FileMode.Create replaces any existing X2.exe with the embedded resource bytes.
            Dim fs As New FileStream(Path, FileMode.Create)
            Dim bw As New BinaryWriter(fs)
            bw.Write(resArray)
            bw.Close()
            fs.Close()
            Slepy(0.6)
            writeText("Sukses")

        Catch ex As Exception
            ' Any failure shows the full exception and skips every step that follows it, so the
            ' patch can stop partway.
            MsgBox(ex.ToString())
        End Try

    End Sub


    Public Sub ExeEDIUpdate(ByVal stredinumber As String)
        openConn()
        ' OLE DB binds ? placeholders by position, so the parameter name given to AddWithValue is
        ' not used for matching.
        Dim strsql As String = "update XRelationship set doc_name = 'Dokumen PIB 2015' where edinumber = ? and aprf = 'DOKPIB15'"
        Dim cmd As New OleDbCommand(strsql, conn)
        cmd.Parameters.AddWithValue("@edinumber", stredinumber)
        cmd.ExecuteNonQuery()
        cmd.Dispose()
        closeConn()
        ' Chains to the RESPIB15 update, so one call updates both relationship rows for the
        ' partner.
        ExeEDIUpdate2(stredinumber)
    End Sub

    Public Sub ExeEDIUpdate2(ByVal stredinumber As String)
        openConn()
        Dim strsql As String = "update XRelationship set doc_name = 'Dokumen Respon PIB 2015' where edinumber = ? and aprf = 'RESPIB15'"
        Dim cmd As New OleDbCommand(strsql, conn)
        cmd.Parameters.AddWithValue("@edinumber", stredinumber)
        cmd.ExecuteNonQuery()
        cmd.Dispose()
        closeConn()
        writeText("Update Relationship")
        Slepy(0.6)
    End Sub

    Public Sub ExeEDI(ByVal stredinumber As String)
        openConn()
        ' New relationships start as Pending; DOKPIB15 is given Direction 'S' and its RESPIB15
        ' partner row 'R'.
        Dim strsql As String = "INSERT INTO XRelationship(edinumber,aprf,doc_name,Direction,status)values(?,'DOKPIB15','Dokumen PIB 2015','S','Pending')"
        Dim cmd As New OleDbCommand(strsql, conn)
        cmd.Parameters.AddWithValue("@edinumber", stredinumber)
        cmd.ExecuteNonQuery()
        cmd.Dispose()
        closeConn()
        exeEDI2(stredinumber)
    End Sub

    Public Sub exeEDI2(ByVal stredinumber As String)
        openConn()
        Dim strsql As String = "INSERT INTO XRelationship(edinumber,aprf,doc_name,Direction,status)values(?,'RESPIB15','Dokumen Respon PIB 2015','R','Pending')"
        Dim cmd As New OleDbCommand(strsql, conn)
        cmd.Parameters.AddWithValue("@edinumber", stredinumber)
        cmd.ExecuteNonQuery()
        cmd.Dispose()
        closeConn()
        writeText("Update Relationship")
        Slepy(0.6)
    End Sub

    Public Sub eXeDoc(ByVal rt As Integer)

        ' rt is an Integer compared against False (0): CekDokumen's True arrives as -1 and goes to
        ' the update branch, while False arrives as 0 and inserts.
        If rt = False Then
            openConn()
            ' The timestamp format joins date and time with a colon; a time of 14:05:09 gives
            ' 140509 after the colon.
            Dim strDate As String = DateTime.Now.ToString("yyyyMMdd:HHmmss")
            Dim strsql As String = "INSERT INTO xDocument(aprf, doc_name, doc_type, description, config_file, mapper_file, last_update)values('DOKPIB15','Dokumen PIB 2015','EDIFACT','Dokumen PIB 2015','DOKPIB15.CFG','DOKPIB15.MAP',?)"
            Dim cmd As New OleDbCommand(strsql, conn)
            cmd.Parameters.AddWithValue("@last_update", strDate)
            cmd.ExecuteNonQuery()
            cmd.Dispose()
            closeConn()
            ' Both branches pass rt on so eXeDoc2 applies the same insert-or-update choice to the
            ' RESPIB15 row.
            eXeDoc2(rt)
        Else
            openConn()
            Dim strDate As String = DateTime.Now.ToString("yyyyMMdd:HHmmss")
            Dim strsql As String = "update xDocument set doc_name = 'Dokumen PIB 2015', last_update = ?, description = 'Dokumen PIB 2015' where aprf = 'DOKPIB15'"
            Dim cmd As New OleDbCommand(strsql, conn)
            cmd.Parameters.AddWithValue("@last_update", strDate)
            cmd.ExecuteNonQuery()
            cmd.Dispose()
            closeConn()
            eXeDoc2(rt)
        End If

    End Sub

    Public Sub eXeDoc2(ByVal rt As Integer)
        If rt = False Then
            Dim strDate As String = DateTime.Now.ToString("yyyyMMdd:HHmmss")
            openConn()
            Dim strsql As String = "INSERT INTO xDocument(aprf, doc_name, doc_type, description, config_file, mapper_file, last_update)values('RESPIB15','Dokumen Respon PIB 2015','EDIFACT','Dokumen Respon PIB 2015','RESPIB15.CFG','RESPIB15.MAP',?)"
            Dim cmd As New OleDbCommand(strsql, conn)
            cmd.Parameters.AddWithValue("@last_update", strDate)
            cmd.ExecuteNonQuery()
            cmd.Dispose()
            closeConn()
            writeText("Update Dokumen")
            Slepy(0.6)
        Else
            Dim strDate As String = DateTime.Now.ToString("yyyyMMdd:HHmmss")
            openConn()
            Dim strsql As String = "update xDocument set doc_name = 'Dokumen Respon PIB 2015', last_update = ?, description = 'Dokumen Respon PIB 2015' where aprf = 'RESPIB15'"
            Dim cmd As New OleDbCommand(strsql, conn)
            cmd.Parameters.AddWithValue("@last_update", strDate)
            cmd.ExecuteNonQuery()
            cmd.Dispose()
            closeConn()
            writeText("Update Dokumen")
            Slepy(0.6)
        End If

    End Sub

    ''' <summary>
    ''' Returns True when the reader has any row, without reading it, for this edinumber with aprf
    ''' DOKPIB15.
    ''' </summary>
    Public Function CekRelation(ByVal edinum As String) As Boolean
        Dim res As Boolean = False

        openConn()
        Dim sql As String = "SELECT " & _
                    "aprf " & _
                    "FROM XRelationship" & _
                    " Where edinumber=? and aprf='DOKPIB15'"

        Dim cmd As New OleDbCommand(sql, conn)
        cmd.Parameters.AddWithValue("@edinumber", edinum)
        Dim rd As OleDbDataReader
        rd = cmd.ExecuteReader


        If rd.HasRows Then
            res = True
        End If

        rd.Close()
        cmd.Dispose()
        closeConn()
        writeText("Cek Relasi")
        Slepy(0.6)
        Return res

    End Function


    ''' <summary>
    ''' res is an Integer that starts at 0 and becomes 1 on a match, then converts to the Boolean
    ''' return: 0 gives False and 1 gives True.
    ''' </summary>
    Public Function CekDokumen() As Boolean

        Dim res As Integer

        openConn()
        Dim cdok As String = "SELECT " & _
                    "aprf " & _
                    "FROM xdocument" & _
                    " Where aprf='DOKPIB15'"

        Dim cmd As New OleDbCommand(cdok, conn)
        Dim rd As OleDbDataReader
        rd = cmd.ExecuteReader

        If rd.HasRows Then
            res = 1
        End If

        rd.Close()
        cmd.Dispose()
        closeConn()
        writeText("Cek Dokumen")
        Slepy(0.6)
        Return res
    End Function

    Sub writerorr(ByVal str As String)

    End Sub

    ''' <summary>
    ''' Busy-waits on the seconds-since-midnight Timer while pumping DoEvents so the form keeps
    ''' repainting; 0.6 holds for about 600 ms.
    ''' </summary>
    Public Sub Slepy(Detik As Double)
        On Error Resume Next
        Dim t As Double
        t = DateAndTime.Timer
        Do Until DateAndTime.Timer - t >= Detik
            Application.DoEvents()
        Loop
    End Sub

    Public Sub writeText(ByVal str As String)
        ' Each progress message is appended with a trailing ".....".
        ListBox1.Items.Add(str & ".....")
    End Sub

End Class
