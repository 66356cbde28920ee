''' <summary>
''' Answers every message box that opens while it is in force with the given result and keeps
''' their texts, which it also writes to the console (a child process shows them so).
''' </summary>
Public Class MsgBoxAnswer
    Implements IDisposable
    Public ReadOnly Texts As New List(Of String)
    Private WithEvents tmrAnswer As New Timer With {.Interval = 50}
    Private ReadOnly m_Result As DialogResult

    Public Sub New(Optional ByVal answer As DialogResult = DialogResult.OK)
        m_Result = answer
        tmrAnswer.Start()
    End Sub

    Private Sub tmrAnswer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrAnswer.Tick
        For Each frmOpen As Form In Application.OpenForms.Cast(Of Form).ToList()
            If frmOpen.GetType().Name = "MessageBoxForm" Then
                Texts.Add(CStr(frmOpen.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frmOpen)))
                Console.WriteLine("MsgBox: " & Texts.Last())
                frmOpen.DialogResult = m_Result
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        tmrAnswer.Stop()
    End Sub
End Class
