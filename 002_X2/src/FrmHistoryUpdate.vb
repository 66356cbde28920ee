''' <summary>
''' Shows the version of this build and the date of its last update.
''' </summary>
Public Class FrmHistoryUpdate

    Private Sub FrmHistoryUpdate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblHistory.Text = "X2 " & vsn & vbCrLf & "Last Update " & lastupdate
    End Sub
End Class
