Imports System.Data.OleDb
Imports System.IO

''' <summary>
''' Each Show method fills rtbInfo and then opens the form with ShowDialog, so the call blocks until
''' the user closes the dialog; GetFilename only queries the table and never shows the form.
''' </summary>
Public Class frminfo2

#Region "Public Method"
    ''' <summary>
    ''' The title and text are set before ShowDialog so they are already in place when the modal
    ''' dialog appears.
    ''' </summary>
    Public Sub ShowLog(ByVal strTitle As String, ByVal strDetail As String)

        Me.Text = strTitle
        rtbInfo.Text = strDetail
        Me.ShowDialog()

    End Sub

    Public Sub ShowFile(ByVal strFilename As String)

        On Error GoTo errHandler

        Me.Text = strFilename
        ' Dir returns an empty string when nothing matches the path, so a missing file gets a
        ' critical message box and the dialog is never opened.
        If Dir(strFilename) = "" Then
            MsgBox("File not found", vbCritical)
            Exit Sub
        End If
        ' PlainText reads the file as raw text, so its content is shown as is rather than parsed
        ' as RTF.
        rtbInfo.LoadFile(strFilename, RichTextBoxStreamType.PlainText)
        Me.ShowDialog()

        Exit Sub
' A runtime error from Dir, LoadFile or ShowDialog jumps here; it is written to the log with
' single quotes removed from its description, and the user sees no message.
errHandler:

        Dim msg As Object
        msg = "Error " & Err.Number & ": " & Replace(Err.Description, "'", "")
        Call save2log(X2.myUsername & ": " & "Error view file", msg)

    End Sub

    Public Sub ShowInformation(ByVal strAPRF As String, ByVal strSnrf As String, _
                ByVal strTransType As String)

        ' OLE DB binds ? placeholders by position, not by the @ names, so the three AddWithValue
        ' calls below must stay in this order.
        StrSQL = "SELECT * FROM XTransaction WHERE aprf = ? " & _
                "AND snrf = ? AND trans_type = ?"

        objCommand = New OleDb.OleDbCommand(StrSQL, X2.conn)
        ' If(x, "") turns a Nothing argument into an empty string, while trans_type is trimmed
        ' instead, so "O " is sent as "O".
        objCommand.Parameters.AddWithValue("@aprf", If(strAPRF, ""))
        objCommand.Parameters.AddWithValue("@snrf", If(strSnrf, ""))
        objCommand.Parameters.AddWithValue("@trans_type", Trim(strTransType))
        openConn()
        objDataReader = objCommand.ExecuteReader()
        ' Only the first matching row is read; any further rows with the same aprf, snrf and
        ' trans_type are ignored.
        If Not objDataReader.Read() Then
            objDataReader.Close()
            objCommand.Dispose()
            closeConn()
            Exit Sub
        End If

        ' A code other than O, S or R leaves the window title as it was.
        Select Case objDataReader("trans_type")
            Case "O"
                Me.Text = "Outbound Transaction Detail"
            Case "S"
                Me.Text = "Sending Transaction Detail"
            Case "R"
                Me.Text = "Receiving Transaction Detail"
        End Select

        rtbInfo.Text = "Transaction Information:" & vbCrLf & "  Trading Partner    = " & _
                Edinumber2Localname(objDataReader("edinumber")) & vbCrLf & "  EDI Number         = " & _
                objDataReader("edinumber") & vbNewLine & "  Document Name      = " & _
                APRF2DocName(objDataReader("aprf")) & vbNewLine & _
                "  APRF               = " & objDataReader("aprf") & vbNewLine & _
                "  SNRF               = " & objDataReader("snrf") & vbNewLine
        ' This check and the four like it below print a timestamp as FormatDate, a comma, then
        ' FormatTime; an empty or null column shows the label with nothing after it.
        If Trim(objDataReader("datetime1").ToString) = "" Then
            rtbInfo.Text = rtbInfo.Text & "  Queued Datetime    = " & vbNewLine
        Else
            rtbInfo.Text = rtbInfo.Text & _
                "  Queued Datetime    = " & FormatDate(objDataReader("datetime1")) & _
                "," & FormatTime(objDataReader("datetime1")) & vbNewLine
        End If
        If Trim(objDataReader("datetime2").ToString) = "" Then
            rtbInfo.Text = rtbInfo.Text & "  Sent Datetime      = " & vbNewLine
        Else
            rtbInfo.Text = rtbInfo.Text & _
                "  Sent Datetime      = " & FormatDate(objDataReader("datetime2")) & "," & _
                FormatTime(objDataReader("datetime2")) & vbNewLine
        End If
        If Trim(objDataReader("datetime3").ToString) = "" Then
            rtbInfo.Text = rtbInfo.Text & "  Delivered Datetime = " & vbNewLine
        Else
            rtbInfo.Text = rtbInfo.Text & _
                "  Delivered Datetime = " & FormatDate(objDataReader("datetime3")) & "," & _
                FormatTime(objDataReader("datetime3")) & vbNewLine
        End If
        If Trim(objDataReader("datetime4").ToString) = "" Then
            rtbInfo.Text = rtbInfo.Text & "  Completed Datetime = " & vbNewLine
        Else
            rtbInfo.Text = rtbInfo.Text & _
                "  Completed Datetime = " & FormatDate(objDataReader("datetime4")) & "," & _
                FormatTime(objDataReader("datetime4")) & vbNewLine
        End If
        If Trim(objDataReader("datetime5").ToString) = "" Then
            rtbInfo.Text = rtbInfo.Text & "  Received Datetime  = " & vbNewLine
        Else
            rtbInfo.Text = rtbInfo.Text & _
                "  Received Datetime  = " & FormatDate(objDataReader("datetime5")) & "," & _
                FormatTime(objDataReader("datetime5")) & vbNewLine
        End If
        ' Filename and status are written as stored, with no empty check.
        rtbInfo.Text = rtbInfo.Text & _
            "  Filename           = " & objDataReader("filename") & vbNewLine & _
            "  Status             = " & objDataReader("status") & vbNewLine

        If Trim(objDataReader("error_msg").ToString) = "" Then
            rtbInfo.Text = rtbInfo.Text & "  Error Message      = " & vbNewLine
        Else
            ' No line break follows the message because it is the last line of the text.
            rtbInfo.Text = rtbInfo.Text & "  Error Message      = " & objDataReader("error_msg")
        End If
        ' The reader, command and connection are released before ShowDialog, so the connection is
        ' not held open while the dialog waits for the user.
        objDataReader.Close()
        objCommand.Dispose()
        closeConn()
        Me.ShowDialog()

    End Sub

    Public Function GetFilename(ByVal strPartner As String, ByVal strAPRF As String, _
                ByVal strSnrf As String, ByVal strTransType As String) As String

        openConn()

        ' With an empty partner the EDINUMBER filter is dropped, and the first row matching the
        ' other three keys is used whatever its partner.
        If strPartner = "" Then
            StrSQL = "SELECT filename FROM XTransaction WHERE aprf = ? " & _
                    "AND snrf = ? AND trans_type = ?"
        Else
            StrSQL = "SELECT filename FROM XTransaction WHERE aprf = ? " & _
                    "AND snrf = ? AND trans_type = ? AND " & _
                    "EDINUMBER = ?"
        End If
        objCommand = New OleDb.OleDbCommand(StrSQL, X2.conn)
        objCommand.Parameters.AddWithValue("@aprf", If(strAPRF, ""))
        objCommand.Parameters.AddWithValue("@snrf", If(strSnrf, ""))
        objCommand.Parameters.AddWithValue("@trans_type", Trim(strTransType))
        ' This uses the same test as the SQL choice above, so the fourth placeholder gets a value
        ' exactly when the query has one.
        If strPartner <> "" Then
            objCommand.Parameters.AddWithValue("@edinumber", Trim(strPartner))
        End If
        objDataReader = objCommand.ExecuteReader()
        objDataReader.Read()

        ' With appPath "C:\App" and a stored filename "out\a.txt", the result is
        ' "C:\App\out\a.txt"; with no matching row, the result is "".
        If objDataReader.HasRows Then
            GetFilename = appPath & "\" & objDataReader("filename")
        Else
            GetFilename = ""
        End If

        objDataReader.Close()
        objCommand.Dispose()
        closeConn()

    End Function
#End Region

    Private Sub cmdClose_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles cmdClose.Click
        ' Closing the form returns control from ShowDialog to whichever Show method opened it.
        Me.Close()
    End Sub

    Private Sub frminfo2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
