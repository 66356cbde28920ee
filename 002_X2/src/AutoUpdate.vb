''' <summary>
''' Asks the server with versionChecking whether a newer version than this one is published;
''' 0 means none.
''' </summary>
Public Class AutoUpdate

    Public Shared Sub checkupdate()
        Try
            OpenConnect(GetUrlWSDL)
            If errorstat = True Then
                MsgBox("Can not connect to server, please check Network Configuration", MsgBoxStyle.Exclamation, titleMsgbox)
            ElseIf cx.versionChecking(strSession, myEdinumber) = 0 Then
                MsgBox("X2 " & vsn & " is up to date", MsgBoxStyle.Information, titleMsgbox)
            Else
                MsgBox("A newer version of X2 is available, please contact your vendor", MsgBoxStyle.Information, titleMsgbox)
            End If
        Catch ex As Exception
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Sub
End Class
