''' <summary>
''' Lists received EDI transactions and lets the user view, inspect, re-extract, translate or delete
''' them. ShowReceivedList fills lvReceived from XTransaction rows of type 'R' when the form loads
''' and again after each batch action, so the grid shows the database's current state. Every action
''' reads the selected row's cells by position: column 0 is the partner local name, column 2 the
''' APRF and column 3 the SNRF. Viewing finds the stored file with GetFilename, decrypts it
''' according to the partner's certificate setting, and splits the result into payload and signature
''' for frmInfo. Listing and decryption each open and close their own connection around the
''' objCommand and objDataReader variables.
''' </summary>
Public Class frmReceived
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Builds seven columns in a fixed order (local name, document name, APRF, SNRF, date, time,
    ''' status), oldest datetime5 first; the handlers rely on that order when they index SubItems.
    ''' </summary>
    Private Sub ShowReceivedList()
        openConn()
        StrSQL = "SELECT edinumber, aprf, snrf, datetime5, status FROM XTransaction WHERE trans_type = 'R' ORDER BY datetime5"
        objCommand = New OleDb.OleDbCommand(StrSQL, conn)
        objDataReader = objCommand.ExecuteReader
        lvReceived.Items.Clear()
        If objDataReader.HasRows Then
            Do While objDataReader.Read
                Dim lvItem As ListViewItem = lvReceived.Items.Add(Edinumber2Localname(objDataReader.Item("edinumber")))
                lvItem.SubItems.Add(APRF2DocName(objDataReader.Item("aprf")))
                lvItem.SubItems.Add(objDataReader.Item("aprf"))
                lvItem.SubItems.Add(objDataReader.Item("snrf"))
                ' A blank datetime5 still adds two empty cells, so status always lands in column
                ' 6.
                If Trim(objDataReader.Item("datetime5").ToString) = "" Then
                    lvItem.SubItems.Add("")
                    lvItem.SubItems.Add("")
                Else
                    lvItem.SubItems.Add(FormatDate(objDataReader.Item("datetime5")))
                    lvItem.SubItems.Add(FormatTime(objDataReader.Item("datetime5")))
                End If
                lvItem.SubItems.Add(objDataReader.Item("status"))
            Loop

        Else
            If lvReceived.SelectedItems.Count > 0 Then
                lvReceived.SelectedItems.Item(0).Remove()
            End If
        End If
        ' The reader is closed before the command and connection, so the connection is free for
        ' the next query.
        objDataReader.Close()
        objCommand.Dispose()
        closeConn()
    End Sub

    Private Sub frmReceived_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShowReceivedList()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub cmdTranslate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub cmdInformation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub cmdView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub cmdReextract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

#Region "NEW EVENT HANDLER"
    ''' <summary>
    ''' Shows one stored received document, using only the first selected row.
    ''' </summary>
    Private Sub cmdView_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdView.Click
        Dim strOri As String
        Dim Strmessage As String
        Dim strFile As String
        Dim intFile As Byte
        Dim strDecrypt As String
        Dim arrFileSource(0) As Integer

        strFile = ""
        intFile = FreeFile()
        If lvReceived.SelectedItems.Count > 0 Then
            strOri = GetFilename("", lvReceived.SelectedItems.Item(0).SubItems(2).Text, lvReceived.SelectedItems.Item(0).SubItems(3).Text, "R")
            ' Dir returns an empty string when the path does not exist, so the view stops before
            ' FileOpen can fail.
            If Dir(strOri) = "" Then MsgBox("File wasn't exist,please reconstruct document", MsgBoxStyle.Critical, "X2 V 2.0") : Exit Sub
            FileOpen(intFile, strOri, OpenMode.Input)
            Do Until EOF(intFile)
                ' LineInput drops line terminators, so the file's lines are joined with no
                ' separators before decryption.
                strFile = strFile & LineInput(intFile)
            Loop
            arrFileSource(0) = intFile
            FileClose(arrFileSource)
            Strmessage = strFile
            ' Column 0 holds the partner local name, which decides how the text is decrypted.
            strDecrypt = CheckDecryptValidateForReceive(strFile, lvReceived.SelectedItems.Item(0).SubItems(0).Text)
            ' These checks make the two Substring calls below safe: "</PAYLOAD>" must start at
            ' 1-based position 20 or later, and at least 33 characters must run from the start of
            ' "<SIGNATURE>" to the end.
            If InStr(strDecrypt, "</PAYLOAD>") < 20 OrElse InStr(strDecrypt, "<SIGNATURE>") = 0 OrElse Len(strDecrypt) - InStr(strDecrypt, "<SIGNATURE>") < 33 Then MsgBox("Document can't be read, please check certificate or reconstruct document", MsgBoxStyle.Critical, "X2 V 2.0") : Exit Sub
            frmInfo.strOri = Strmessage
            ' Skips the first 19 characters and stops just before "</PAYLOAD>"; if that tag is at
            ' InStr 120, the substring starts at index 19 with length 100 and ends at index 118.
            frmInfo.strEdifact = strDecrypt.Substring(19, (InStr(strDecrypt, "</PAYLOAD>") - 20))
            frmInfo.strSignature = strDecrypt.Substring(InStr(strDecrypt, "<SIGNATURE>") + 10, (Len(strDecrypt) - InStr(strDecrypt, "<SIGNATURE>") - 33))
            frmInfo.txtfilename.Text = strOri
            frmInfo.CbShowIn.Visible = True
            frmInfo.LblShowIn.Visible = True
            frmInfo.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Reads the usecert flag of the certificate joined to the partner's Cername; "1" selects
    ''' certificate decryption with the configured file and password, and any other value selects
    ''' ARC4.
    ''' </summary>
    Private Function CheckDecryptValidateForReceive(ByVal str As String, ByVal localname As String)
        Dim strQuery As String
        Dim usecert As String
        openConn()
        ' The single positional parameter is bound to localname.
        strQuery = "SELECT * FROM XCer LEFT JOIN XPartner ON XCer.Namecertificate = XPartner.Cername where XPartner.localname=?"
        objCommand = New OleDb.OleDbCommand(strQuery, conn)
        objCommand.Parameters.AddWithValue("?", localname)
        objDataReader = objCommand.ExecuteReader
        If objDataReader.HasRows Then
            objDataReader.Read()
            usecert = objDataReader.Item("usecert").ToString
        End If
        objDataReader.Close()
        objCommand.Dispose()
        closeConn()
        If usecert = "1" Then
            CheckDecryptValidateForReceive = decrypt(str, cerfileconfig, cerpasswordconfig)
        Else
            CheckDecryptValidateForReceive = DecryptStrARC4(str)
        End If
    End Function


    Private Sub cmdInformation_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInformation.Click
        If lvReceived.SelectedItems.Count > 0 Then
            Dim i As Integer = lvReceived.SelectedItems(0).Index
            ' frminfo2 finds the transaction by APRF, SNRF and the direction "R".
            frminfo2.ShowInformation(lvReceived.Items(i).SubItems(2).Text, lvReceived.Items(i).SubItems(3).Text, "R")
        End If
    End Sub

    Private Sub cmdReextract_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReextract.Click
        If lvReceived.SelectedItems.Count > 0 Then
            Dim i As Integer
            ' Loops over every item and acts on each selected one, so a multi-selection is handled
            ' in one click.
            For i = 0 To lvReceived.Items.Count - 1
                If lvReceived.Items(i).Selected = True Then
                    ReextractData(lvReceived.Items(i).SubItems.Item(0).Text, lvReceived.Items(i).SubItems(2).Text, lvReceived.Items(i).SubItems(3).Text)
                End If
            Next
        Else
            MsgBox("please select one of data", MsgBoxStyle.Critical, "X2 V 2.0")
        End If
        ' The list reloads even when nothing was selected, so rows changed by re-extraction
        ' appear.
        ShowReceivedList()
    End Sub

    Private Sub cmdTranslate_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTranslate.Click
        If lvReceived.SelectedItems.Count > 0 Then
            Dim i As Integer
            For i = 0 To lvReceived.Items.Count - 1
                If lvReceived.Items(i).Selected = True Then
                    ListReceivedLocal(lvReceived.Items(i).SubItems(2).Text, lvReceived.Items(i).SubItems(3).Text)
                End If
            Next
        Else
            MsgBox("please select one of data", MsgBoxStyle.Information, "X2 V 2.0")
        End If
        ShowReceivedList()
    End Sub

    Private Sub cmdDelete_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        If lvReceived.SelectedItems.Count > 0 Then
            ' One confirmation covers every selected row.
            If MsgBox("Are you sure want to delete this transaction documents ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "X2 V 2.0") = MsgBoxResult.Yes Then
                Dim i As Integer
                For i = 0 To lvReceived.Items.Count - 1
                    If lvReceived.Items(i).Selected = True Then
                        DeleteTransaction(lvReceived.Items(i).SubItems(2).Text, lvReceived.Items(i).SubItems(3).Text, "Received")
                    End If
                Next
                ' Reloading happens only after deletion, so the removed rows leave the grid.
                ShowReceivedList()
            End If
        End If
    End Sub

    Private Sub cmdClose_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub lvReceived_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        cmdView_Click_1(sender, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Double-clicking a row works the same way as the View button.
    ''' </summary>
    Private Sub lvReceived_DoubleClick1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvReceived.DoubleClick
        cmdView_Click_1(sender, New System.EventArgs)
    End Sub
#End Region

End Class
