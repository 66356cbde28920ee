Public Class frmLog
    ''' <summary>
    ''' Holds each entry's full description, with its line breaks, in the slot matching that entry's
    ''' row counter, so a double-click can show the whole text. Rows with a blank description leave
    ''' their slot unset.
    ''' </summary>
    Dim strLOG(200) As String
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
    Private Sub ShowLogs()
        Call openConn()
        Dim cnt As Integer
        StrSQL = "SELECT * FROM XLog ORDER BY log_date DESC, log_time DESC"
        objCommand = New System.Data.OleDb.OleDbCommand(StrSQL, conn)
        objDataReader = objCommand.ExecuteReader()
        ' The list is cleared before filling, so calling this again (as Clear does) replaces the
        ' rows instead of appending to them.
        lvLog.Items.Clear()
        If objDataReader.HasRows Then
            cnt = 0
            Do While objDataReader.Read()
                If cnt > 200 Then
                    If objDataReader.HasRows = False Then
                        Execute("delete from Xlog where log_date = '" & objDataReader("log_date") & "' and log_time='" & objDataReader("log_time") & "'")
                    End If
                    Continue Do
                End If
                Dim itmData As ListViewItem
                itmData = lvLog.Items.Add(FormatDate(objDataReader("log_date").ToString))
                itmData.SubItems.Add(FormatTime("00000000:" & objDataReader("log_time").ToString))
                itmData.SubItems.Add(objDataReader("log_action").ToString)

                If Trim(objDataReader("log_desc").ToString) = "" Then
                    itmData.SubItems.Add("")
                Else
                    strLOG(cnt) = objDataReader("log_desc").ToString
                    ' CR-LF pairs become spaces, so a multi-line description fits on one list row,
                    ' while strLOG keeps the original text.
                    itmData.SubItems.Add(Replace((objDataReader("log_desc").ToString), Chr(13) & Chr(10), " "))
                End If
                cnt += 1
            Loop
        End If
        ' The reader is closed before closeConn.
        objDataReader.Close()
        objCommand.Dispose()
        Call closeConn()
    End Sub

    Private Sub lvLog_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvLog.DoubleClick
        If lvLog.Items.Count > 0 Then
            ' Only rows with a non-empty Description column have stored text, so other rows open
            ' nothing. The first selected row's index picks the strLOG slot.
            If lvLog.SelectedItems.Item(0).SubItems(3).Text <> "" Then
                frminfo2.ShowLog("Activity Log Detail", strLOG(lvLog.SelectedItems.Item(0).Index))
            End If
        End If
    End Sub
    Private Sub frmLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call ShowLogs()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Execute("DELETE FROM xlog")
        ' Reloading after the delete leaves the list empty before the confirmation appears.
        Call ShowLogs()
        MsgBox("Delete log complete.", vbInformation + vbOKOnly, "X2 V 2.0")
    End Sub
End Class
