Public Class frmInfo

    ''' <summary>
    ''' Shows the given title and text in a modal dialog, so the caller waits here until the form is
    ''' closed.
    ''' </summary>
    Public Sub ShowLog(ByVal strTitle As String, ByVal strDetail As String)
        Me.Text = strTitle
        rtbInfo.Text = strDetail
        Me.ShowDialog()
    End Sub

    Public Sub ShowFile(ByVal strFilename As String)
        Dim strResult As String
        ' Any runtime error below jumps to errHand, which logs it and returns without showing the
        ' dialog.
        On Error GoTo errHand
        Me.Text = strFilename
        ' Dir returns an empty string when no file matches the path, so a missing file gets a
        ' message box and the dialog never opens.
        If Dir(strFilename) = "" Then
            MsgBox("File not found", MsgBoxStyle.Critical)
            Exit Sub
        End If
        rtbInfo.LoadFile(strFilename, RichTextBoxStreamType.PlainText)
        Me.ShowDialog()
        Exit Sub
errHand:
        ' Single quotes are stripped from the error description before it is passed to save2log.
        strResult = "Error " & Err.Number & ": " & Replace(Err.Description, "'", "")
        save2log(myUsername & ": Error view file", strResult)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Looks up one XTransaction row by APRF, SNRF and transaction type, writes its fields as
    ''' labelled lines into the text box, then shows the dialog.
    ''' </summary>
    Public Sub ShowInformation(ByVal strAPRF As String, ByVal strSnrf As String, ByVal strTransType As String)
        StrSQL = "SELECT * FROM XTransaction" & _
                " WHERE aprf = ?" & _
                " AND snrf = ?" & _
                " AND trans_type = ?"
        ' OleDb binds "?" placeholders by position, not by name, so the parameters must be added
        ' in the same order as aprf, snrf, trans_type in the query.
        objCommand = New OleDb.OleDbCommand(StrSQL, Conn)
        ' A Nothing argument is replaced with an empty string so that every placeholder still
        ' receives a value.
        objCommand.Parameters.AddWithValue("@aprf", If(strAPRF, ""))
        objCommand.Parameters.AddWithValue("@snrf", If(strSnrf, ""))
        ' Trim removes padding, so " S " is sent as "S".
        objCommand.Parameters.AddWithValue("@trans_type", Trim(strTransType))
        openConn()
        objDataReader = objCommand.ExecuteReader
        If Not objDataReader.Read() Then
            objDataReader.Close()
            objCommand.Dispose()
            closeConn()
            Exit Sub
        End If
        ' Only the codes O, S and R set a title; any other code leaves the title unchanged.
        Select Case objDataReader("trans_type")
            Case "O"
                Me.Text = "Outbound Transaction Detail"
            Case "S"
                Me.Text = "Sending Transaction Detail"
            Case "R"
                Me.Text = "Receiving Transaction Detail"
        End Select

        rtbInfo.Text = "Transaction Information:" & vbCrLf & _
                       "  Trading Partner    = " & Edinumber2Localname(objDataReader("edinumber")) & vbCrLf & _
                       "  EDI Number         = " & objDataReader("edinumber") & vbCrLf & _
                       "  Document Name      = " & APRF2DocName(objDataReader("aprf")) & vbCrLf & _
                       "  APRF               = " & objDataReader("aprf") & vbCrLf & _
                       "  SNRF               = " & objDataReader("snrf") & vbCrLf
        ' A DBNull timestamp becomes "" through ToString, as does a blank one, so either case
        ' prints the label with no value. Otherwise the date and time are joined with a comma.
        If Trim(objDataReader("datetime1").ToString) = "" Then
            rtbInfo.Text &= "  Queued Datetime    = " & vbCrLf
        Else
            rtbInfo.Text &= "  Queued Datetime    = " & _
                            FormatDate(objDataReader("datetime1")) & "," & _
                            FormatTime(objDataReader("datetime1")) & vbCrLf
        End If
        If Trim(objDataReader("datetime2").ToString) = "" Then
            rtbInfo.Text &= "  Sent Datetime      = " & vbCrLf
        Else
            rtbInfo.Text &= "  Sent Datetime      = " & _
                            FormatDate(objDataReader("datetime2")) & "," & _
                            FormatTime(objDataReader("datetime2")) & vbCrLf
        End If
        If Trim(objDataReader("datetime3").ToString) = "" Then
            rtbInfo.Text &= "  Delivered Datetime = " & vbCrLf
        Else
            rtbInfo.Text &= "  Delivered Datetime = " & _
                            FormatDate(objDataReader("datetime3")) & "," & _
                            FormatTime(objDataReader("datetime3")) & vbCrLf
        End If
        If Trim(objDataReader("datetime4").ToString) = "" Then
            rtbInfo.Text &= "  Completed Datetime = " & vbCrLf
        Else
            rtbInfo.Text &= "  Completed Datetime = " & _
                            FormatDate(objDataReader("datetime4")) & "," & _
                            FormatTime(objDataReader("datetime4")) & vbCrLf
        End If
        If Trim(objDataReader("datetime5").ToString) = "" Then
            rtbInfo.Text &= "  Received Datetime  = " & vbCrLf
        Else
            rtbInfo.Text &= "  Received Datetime  = " & _
                            FormatDate(objDataReader("datetime5")) & "," & _
                            FormatTime(objDataReader("datetime5")) & vbCrLf
        End If
        rtbInfo.Text &= "  Filename           = " & objDataReader("filename") & vbCrLf & _
                        "  Status             = " & objDataReader("status") & vbCrLf
        If Trim(objDataReader("error_msg").ToString) = "" Then
            rtbInfo.Text &= "  Error Message      = " & vbCrLf
        Else
            ' Unlike the other lines, the error message is appended without a trailing line break.
            rtbInfo.Text &= "  Error Message      = " & objDataReader("error_msg")
        End If

        ' The reader, command and shared connection are all released before ShowDialog, so they
        ' are not held open while the dialog is on screen.
        objDataReader.Close()
        objCommand.Dispose()
        closeConn()
        Me.ShowDialog()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' The caller fills these three texts before showing the form. The selector switches between
    ''' them, and strOri is shown on load.
    ''' </summary>
    Public strOri As String
    Public strEdifact As String
    Public strSignature As String
    Private Sub frmInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' When strOri has been set, the selector is reset to Original on load and the text box is
        ' filled with strOri.
        If strOri IsNot Nothing Then
            CbShowIn.Text = "Original"
            rtbInfo.Text = strOri
        End If
    End Sub

    Private Sub CbShowIn_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CbShowIn.SelectedIndexChanged
        ' The selector's text is compared with the item strings exactly. Any other text leaves the
        ' box as it is.
        If CbShowIn.Text = "Original" Then
            rtbInfo.Text = strOri
        ElseIf CbShowIn.Text = "Payload" Then
            rtbInfo.Text = strEdifact
        ElseIf CbShowIn.Text = "Signature" Then
            rtbInfo.Text = strSignature
        End If
    End Sub
End Class
