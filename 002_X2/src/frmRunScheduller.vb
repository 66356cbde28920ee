''' <summary>
''' Decides once whether the named event runs today, then drives two timers that run the connection.
''' RunEvent picks the rule: event type "0" means a single fixed date, any other type means a set of
''' active weekdays. Timer1 waits for the event's start time and runs the first connection. After
''' that, Timer2 repeats the connection every myInterval minutes, with myNextSession as the only
''' state the two timers share. The Stop button disables both timers and closes the form.
''' </summary>
Public Class frmRunScheduller
#Region "Declarations"

    Public myEvent As String
    Public myNextSession As String
    Public myInterval As Long

#End Region

#Region "Subs"

    Public Sub RunEvent(ByVal strEventName As String)
        On Error GoTo errout
        ' Only the date part is kept; it is used below just to get the weekday.
        Dim dtNow As New Date(Now.Year, Now.Month, Now.Day)
        myEvent = strEventName
        If EventType(myEvent) = "0" Then
            ' Today is formatted as two-digit day, month and year, so it only matches if EventDate
            ' returns the same text layout.
            If Format(Now, "dd-MM-yy") = EventDate(myEvent) Then
                Timer1.Enabled = True
                Me.Text = myEvent & " active..."
                lblStatus.Text = "Idle, waiting next session..."
            Else
                Timer1.Enabled = False
                Me.Text = myEvent & " inactive..."
                lblStatus.Text = "Not active for this time..."
            End If
        Else
            Dim dayAsText As String = dtNow.DayOfWeek.ToString()
            Dim dayAsNumber As Integer

            ' Maps the weekday to the numbering IsActiveDay expects, from Sunday = 1 to Saturday =
            ' 7.
            Select Case dayAsText
                Case "Sunday", "Minggu"
                    dayAsNumber = 1
                Case "Monday", "Senin"
                    dayAsNumber = 2
                Case "Tuesday", "Selasa"
                    dayAsNumber = 3
                Case "Wednesday", "Rabu"
                    dayAsNumber = 4
                Case "Thursday", "Kamis"
                    dayAsNumber = 5
                Case "Friday", "Jumat"
                    dayAsNumber = 6
                Case "Saturday", "Sabtu"
                    dayAsNumber = 7
            End Select

            If IsActiveDay(myEvent, dayAsNumber) = True Then
                Timer1.Enabled = True
                Me.Text = myEvent & " active..."
                lblStatus.Text = "Idle, waiting next session..."
            Else
                Timer1.Enabled = False
                Me.Text = myEvent & " inactive..."
                lblStatus.Text = "Not active for this time..."
            End If
        End If
        ' Showing the form raises Load the first time, which reads the interval for myEvent, so
        ' myEvent must already be set.
        Me.Show()
        Exit Sub
' On any error the form is not shown and the timers keep whatever state they reached.
errout:
        writerorr("ErrNumber=" & Err.Number & ";ErrDesc=" & Err.Description & ";Func/Sub=RunEvent")
    End Sub

#End Region

#Region "UIs"

    Private Sub cmdStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStop.Click
        Timer1.Enabled = False
        Timer2.Enabled = False
        MsgBox("Event scheduller stopped", vbInformation, "X2 V 2.0")
        Me.Close()
    End Sub

    Private Sub frmRunScheduller_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        myInterval = GetIntervalScheduller(myEvent)
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If Timer1.Enabled Then
            If IsShowTime(myEvent) Then
                Timer1.Enabled = False
                lblStatus.Text = "Running connection..."
                Dim fConnected As Boolean = frmConnection.Connection()
                Timer2.Enabled = True
                ' For example, with an interval of 15 and a run at 10:00, the next session is
                ' 10:15.
                myNextSession = DateAdd("n", myInterval, Now)
                lblStatus.Text = "Idle, next session will runs at " & myNextSession & "..."
            Else
                Timer2.Enabled = False
            End If
        Else
            Timer1.Enabled = False
        End If
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' Stays empty until Timer1 has run the first session, so this timer does nothing before
        ' that.
        If myNextSession <> "" Then
            If Now() = myNextSession Or Now() > myNextSession Then
                ' Turned off during the run so that ticks raised while events are pumped cannot
                ' start a second connection.
                Timer2.Enabled = False
                lblStatus.Text = "Running connection..."
                Dim fConnected As Boolean = frmConnection.Connection()
                Slepy(3)
                Application.DoEvents()
                Timer2.Enabled = True
                myNextSession = DateAdd("n", myInterval, Now)
                lblStatus.Text = "Idle, next session will runs at " & myNextSession & "..."
            End If
        End If
    End Sub

#End Region
End Class
