Public Class frmSent

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click

        If lvSent.SelectedItems.Count > 0 Then
            If MsgBox("Are you sure want to delete this transaction document(s) ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "X2 V 2.0") = MsgBoxResult.Yes Then


                ' Walks every row and tests Selected rather than the SelectedItems collection, so
                ' each selected transaction is deleted once, keyed by its APRF (column 2) and SNRF
                ' (column 3) with the "Sending" direction.
                For i = 0 To lvSent.Items.Count - 1
                    If lvSent.Items(i).Selected Then
                        DeleteTransaction(lvSent.Items(i).SubItems(2).Text, lvSent.Items(i).SubItems(3).Text, "Sending")
                    End If
                Next

                ' The list is rebuilt from the database after all deletes, so only rows that still
                ' exist are shown again.
                lvSent.Items.Clear()
                ShowSentList()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fills the list from the shared connection with every transaction whose trans_type is 'S',
    ''' oldest first by datetime2, one row per record.
    ''' </summary>
    Private Sub ShowSentList()

        openConn()

        StrSQL = "SELECT edinumber, aprf, snrf, datetime2, status FROM XTransaction WHERE trans_type = 'S' ORDER BY datetime2"

        objCommand = New OleDb.OleDbCommand(StrSQL, conn)

        Try
        objDataReader = objCommand.ExecuteReader()

        lvSent.Items.Clear()

        If objDataReader.HasRows Then
            Do While objDataReader.Read()

                ' Cell order must match the designer's seven headers: partner, document, APRF,
                ' SNRF, date, time, status. The other handlers read SubItems(2), (3) and (6) by
                ' position.
                With lvSent.Items.Add(Edinumber2Localname(objDataReader("edinumber")))
                    .SubItems.Add(APRF2DocName(objDataReader("aprf")))
                    .SubItems.Add(objDataReader("aprf"))
                    .SubItems.Add(objDataReader("snrf"))
                    ' A blank datetime2 still adds two empty cells so that status stays at index
                    ' 6.
                    If Trim(objDataReader("datetime2").ToString) = "" Then
                        .SubItems.Add("")
                        .SubItems.Add("")
                    Else
                        .SubItems.Add(FormatDate(objDataReader("datetime2")))
                        .SubItems.Add(FormatTime(objDataReader("datetime2")))
                    End If
                    .SubItems.Add(objDataReader("status"))
                End With

                Application.DoEvents()
            Loop
        Else
            If lvSent.SelectedItems.Count > 0 Then lvSent.SelectedItems(0).Remove()


        End If

        Finally
        ' The reader is closed before the command is disposed and the connection closed, since the
        ' connection cannot be released while a reader is open on it.
        If objDataReader IsNot Nothing Then objDataReader.Close()

        objCommand.Dispose()

        closeConn()
        End Try

    End Sub


    Private Sub frmSent_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ShowSentList()

    End Sub

    Private Sub cmdInformation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInformation.Click

        If lvSent.SelectedItems.Count > 0 Then
            ' "S" marks a sent transaction, the same code the list query filters on.
            frminfo2.ShowInformation(lvSent.SelectedItems(0).SubItems(2).Text, lvSent.SelectedItems(0).SubItems(3).Text, "S")
        End If


    End Sub

    Private Sub cmdView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdView.Click

        Dim strReadFile As String
        Dim strTmp As String

        Dim strDocFilename As String
        Dim fno As Byte

        strTmp = ""
        fno = FreeFile()


        If lvSent.SelectedItems.Count > 0 Then


            strDocFilename = GetFilename("", lvSent.SelectedItems(0).SubItems(2).Text, lvSent.SelectedItems(0).SubItems(3).Text, "S")

            ' Dir returns an empty string when no file matches the path, so the viewer is never
            ' opened on a missing file.
            If Dir(strDocFilename) = "" Then
                MsgBox("File wasn't exist,please reconstruct document", MsgBoxStyle.Critical, "X2 V 2.0")
                Exit Sub
            End If

            FileOpen(fno, strDocFilename, OpenMode.Input)
            Do Until EOF(fno)
                ' LineInput drops line terminators, so the lines are joined with no separator:
                ' lines "AB" and "CD" become "ABCD".
                strTmp = strTmp + LineInput(fno)
            Loop
            FileClose(fno)

            strReadFile = strTmp

            ' The content and filename are set on frmInfo before ShowDialog, and its show-in
            ' controls are hidden for this view.
            frmInfo.strOri = strReadFile
            frmInfo.CbShowIn.Visible = False
            frmInfo.LblShowIn.Visible = False

            frmInfo.txtfilename.Text = strDocFilename
            frmInfo.ShowDialog()
        End If



    End Sub

    Private Sub cmdResend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdResend.Click

        Dim itm As ListViewItem

        If lvSent.SelectedItems.Count > 0 Then
            itm = lvSent.SelectedItems(0)
            ' Passes the partner name (item text), APRF, SNRF and status, then reloads the list so
            ' any status change shows.
            Resend(itm.Text, lvSent.SelectedItems(0).SubItems(2).Text, lvSent.SelectedItems(0).SubItems(3).Text, (lvSent.SelectedItems(0).SubItems(6).Text))
            ShowSentList()
        End If

    End Sub


    Private Sub lvSent_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvSent.DoubleClick

        ' A double-click on a row behaves exactly like the View button.
        cmdView_Click(sender, New System.EventArgs)

    End Sub

    ''' <summary>
    ''' This is the handler actually wired to the Close button.
    ''' </summary>
    Private Sub cmdClose_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
