Public Class frmScheduller
	Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
		Me.Close()
	End Sub

	''' <summary>
	''' Fills the list with event names sorted alphabetically, using the shared connection opened by
	''' openConn and released by closeConn once reading ends.
	''' </summary>
	Private Sub frmScheduller_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
		Call openConn()
		StrSQL = "SELECT event_name FROM XEvent ORDER BY event_name"
		objCommand = New OleDb.OleDbCommand(StrSQL, conn)
		objDataReader = objCommand.ExecuteReader
		If objDataReader.HasRows = True Then
			While objDataReader.Read
				lvEvent.Items.Add(objDataReader("event_name"))
			End While
		End If
		' The reader is closed before the command and connection are released.
		objDataReader.Close()
		objCommand.Dispose()
		Call closeConn()

	End Sub

	Private Sub cmdRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRun.Click
		' With no row selected, Run does nothing; otherwise the first selected name goes to
		' RunEvent before this list closes.
		If lvEvent.SelectedItems.Count > 0 Then
			frmRunScheduller.RunEvent(lvEvent.SelectedItems(0).Text)
			Me.Close()
		End If
	End Sub
End Class
