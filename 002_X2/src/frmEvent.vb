''' <summary>
''' Keeps the XEvent table in step with the form: the list shows every event name, clicking a name
''' loads that row into the editing fields, Save validates the fields and then updates the row with
''' that name or inserts a new one, and double-clicking deletes. ShowEventsList, ViewEventsDetail
''' and the save code share StrSQL, objCommand and objDataReader, opening the connection with
''' openConn. The chkDay and optRun arrays are built in Load, so every other method and handler
''' needs Load to have run first. An event's type is stored as "0" for a specific date and "1" for
''' chosen weekdays; event_day holds either the date text or seven 0/1 characters starting with
''' Sunday.
''' </summary>
Public Class frmEvent
    ''' <summary>
    ''' Index matches the control suffix, so chkDay(0) is Sunday and chkDay(6) is Saturday; this is
    ''' also the order of the characters in event_day.
    ''' </summary>
    Private chkDay() As CheckBox
    ''' <summary>
    ''' optRun(0) is the specific-date choice (type "0") and optRun(1) the weekday choice (type
    ''' "1").
    ''' </summary>
    Private optRun() As RadioButton

    ''' <summary>
    ''' Refills the list with event names sorted by name, then closes the reader, command and
    ''' connection in that order.
    ''' </summary>
    Private Sub ShowEventsList()
        openConn()
        StrSQL = "SELECT event_name FROM XEvent ORDER BY event_name"
        objCommand = New OleDb.OleDbCommand(StrSQL, conn)
        objDataReader = objCommand.ExecuteReader
        ' The list is cleared and refilled; with no rows the editing fields are reset too.
        If objDataReader.HasRows = True Then
            lvEvents.Items.Clear()
            Do While objDataReader.Read
                Dim item = lvEvents.Items.Add(objDataReader.Item("event_name").ToString)
            Loop
        Else
            lvEvents.Items.Clear()
            txtName.Text = ""
            txtDescription.Text = ""
            optRun(0).Checked = False
            optRun(1).Checked = False
            txtDate.Enabled = True
            ' Dropping the mask lets the box be reset as plain text; the masks are put back below.
            txtDate.Mask = ""
            Dim ctr As Integer
            For ctr = 0 To 6
                chkDay(ctr).Checked = False
                chkDay(ctr).Enabled = True
            Next
            txtStart.Mask = ""
            txtStop.Mask = ""
            txtInterval.Text = ""
            ' Reapplied only here: setting a mask empties the box, so the rows path keeps the
            ' fields as they are.
            txtDate.Mask = "##-##-##"
            txtStart.Mask = "##:##"
            txtStop.Mask = "##:##"
        End If

        objDataReader.Close()
        objCommand.Dispose()
        closeConn()
    End Sub

    ''' <summary>
    ''' Always clears every field first and fills them only if a row matches, so a name with no row
    ''' leaves a blank form with both options unchecked.
    ''' </summary>
    Private Sub ViewEventsDetail(ByVal strEvent_Name As String)
        Dim ctr As Integer = 0

        openConn()

        StrSQL = "SELECT * FROM XEvent WHERE event_name = ?"
        objCommand = New OleDb.OleDbCommand(StrSQL, conn)
        ' The OLE DB provider binds "?" parameters by position, so the single value here fills the
        ' single placeholder.
        objCommand.Parameters.AddWithValue("?", strEvent_Name)
        objDataReader = objCommand.ExecuteReader

        txtName.Text = ""
        txtDescription.Text = ""
        optRun(0).Checked = False
        optRun(1).Checked = False
        ' Removing and putting back the masks empties the boxes; the stored values are assigned
        ' after, into the masked boxes.
        txtDate.Mask = ""
        txtDate.Text = ""
        txtDate.Enabled = True
        For ctr = 0 To 6
            chkDay(ctr).Checked = False
            chkDay(ctr).Enabled = True
        Next
        txtStart.Mask = ""
        txtStop.Mask = ""
        txtInterval.Text = ""
        txtDate.Mask = "##-##-##"
        txtStart.Mask = "##:##"
        txtStop.Mask = "##:##"
        If objDataReader.HasRows = True Then
            objDataReader.Read()

            txtName.Text = objDataReader.Item("event_name").ToString
            If Trim(objDataReader.Item("event_desc").ToString) <> "" Then
                txtDescription.Text = objDataReader.Item("event_desc").ToString
            End If
            ' Any event_type other than "0" is treated as a weekday event.
            If objDataReader.Item("event_type").ToString = "0" Then
                optRunOn_0.Checked = True
                txtDate.Enabled = True
                If Trim(objDataReader.Item("event_day").ToString) <> "" Then
                    txtDate.Text = objDataReader.Item("event_day").ToString
                End If
            Else
                optRunOn_1.Checked = True
                If Trim(objDataReader.Item("event_day").ToString) <> "" Then
                    For ctr = 1 To 7
                        ' Mid is 1-based, so character ctr sets box ctr-1; for "0100010" only
                        ' Monday (position 2) and Friday (position 6) are checked, as "1" converts
                        ' to True and "0" to False.
                        chkDay(ctr - 1).Checked = Mid(objDataReader.Item("event_day").ToString, ctr, 1)
                    Next
                End If
            End If
            For ctr = 0 To 6
                ' Day boxes are usable only for weekday events; the date box is left enabled from
                ' the reset above.
                chkDay(ctr).Enabled = optRun(1).Checked
            Next
            If Trim(objDataReader.Item("start_time").ToString) <> "" Then
                txtStart.Text = objDataReader.Item("start_time").ToString
            End If
            If Trim(objDataReader.Item("end_time").ToString) <> "" Then
                txtStop.Text = objDataReader.Item("end_time").ToString
            End If
            If Trim(objDataReader.Item("event_interval").ToString) <> "" Then
                txtInterval.Text = objDataReader.Item("event_interval").ToString
            End If

        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs the checks in a fixed order and stops at the first failure with a message and focus on
    ''' the field concerned; only after every check and a Yes answer is anything written.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            Dim arrTime() As String

            openConn()

            '-------------------------------------------------------------------------
            'If user did not enter event name, warn user and set focus to name field
            '-------------------------------------------------------------------------
            If Trim(txtName.Text) = "" Then
                MsgBox("You must enter event name.", MsgBoxStyle.Information, "X2 V 2.0")
                txtName.Focus()
                Exit Sub
            End If

            '---------------------------------------------------------------------------------
            'If user did not enter event description, warn user and set focus to description
            '---------------------------------------------------------------------------------
            If Trim(txtDescription.Text) = "" Then
                MsgBox("You must enter event description.", MsgBoxStyle.Information, "X2 V 2.0")
                txtDescription.Focus()
                Exit Sub
            End If

            '-----------------------------------------------------------------------------
            'If user did not enter event start time, warn user and set focus to txtStart
            '-----------------------------------------------------------------------------
            If Trim(txtStart.Text) = "" Then
                MsgBox("You must enter event start time.", MsgBoxStyle.Information, "X2 V 2.0")
                txtStart.Focus()
                Exit Sub
            End If

            '----------------------------------------------------------------------------
            'If user did not enter event stop time, warn user and set focus to txtStop
            '----------------------------------------------------------------------------
            If Trim(txtStop.Text) = "" Then
                MsgBox("You must enter event stop time.", MsgBoxStyle.Information, "X2 V 2.0")
                txtStop.Focus()
                Exit Sub
            End If

            '-------------------------------------------------------------------------------
            'If user did not enter event interval time, warn user and set focus to txtInterval
            '-------------------------------------------------------------------------------
            If Trim(txtInterval.Text) = "" Then
                MsgBox("You must enter event interval.", MsgBoxStyle.Information, "X2 V 2.0")
                txtInterval.Focus()
                Exit Sub
            End If

            '--------------------------------------------------------------------------------
            ' If user did not check either option1 or option2, alert user and exit.
            '--------------------------------------------------------------------------------
            If optRun(0).Checked = optRun(1).Checked Then
                MsgBox("You must select event type.", MsgBoxStyle.Information, "X2 V 2.0")
                Exit Sub
            End If

            '-----------------------------------------------------------------------------------------------------------
            ' If user check on option1 and did not enter event specific date, warn user and set focus to txtDate
            '-----------------------------------------------------------------------------------------------------------
            If optRun(0).Checked = True Then
                If Trim(txtDate.Text) = "" Then
                    MsgBox("You must enter the specific date.", MsgBoxStyle.Information, "X2 V 2.0")
                    txtDate.Focus()
                    Exit Sub
                End If
            Else
                '-----------------------------------------------------------------------------------------------------------------
                ' If user check on option2 and did not check on any item of the chkDay check box, warn user.
                '-----------------------------------------------------------------------------------------------------------------
                If chkDay(0).Checked = False And chkDay(1).Checked = False And chkDay(2).Checked = False And chkDay(3).Checked = False And chkDay(4).Checked = False And chkDay(5).Checked = False And chkDay(6).Checked = False Then
                    MsgBox("You must select the day first.", MsgBoxStyle.Information, "X2 V 2.0")
                    Exit Sub
                End If
            End If

            '-------------------------------------------------------
            ' If user enter specific date, check for implied value
            '-------------------------------------------------------
            If optRun(0).Checked = True Then
                ' A date typed as 15-06-24 splits into "15", "06" and "24" for the day, month and
                ' year checks below.
                arrTime = Split(Trim(txtDate.Text), "-")
                ' Catches a year typed with one digit, which after Trim leaves a one-character
                ' last part.
                If Len(arrTime(2)) < 2 Then
                    MsgBox("Invalid Year ", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
                If CInt(arrTime(0)) < 1 Or CInt(arrTime(0)) > 31 Then
                    MsgBox("Invalid Date", MsgBoxStyle.Exclamation)
                    ' Selects the two day characters at positions 0 and 1 so the user can retype
                    ' them.
                    txtDate.SelectionStart = 0
                    txtDate.SelectionLength = Len(Mid(txtDate.Text, 1, 2))
                    txtDate.Focus()
                    Exit Sub
                End If
                If CInt(arrTime(1)) < 1 Or CInt(arrTime(1)) > 12 Then
                    MsgBox("Invalid Month", MsgBoxStyle.Exclamation)
                    ' In the dd-mm-yy layout the month sits at positions 3 and 4, after the first
                    ' separator.
                    txtDate.SelectionStart = 3
                    txtDate.SelectionLength = Len(Mid(txtDate.Text, 3, 2))
                    txtDate.Focus()
                    Exit Sub
                End If
                ' Only the last two digits of the current year are accepted, so a date in any
                ' other year is rejected.
                If CInt(arrTime(2)) <> Strings.Right(Year(Now), 2) Then
                    MsgBox("Invalid Year", MsgBoxStyle.Exclamation)
                    txtDate.SelectionStart = 6
                    txtDate.SelectionLength = Len(Mid(txtDate.Text, 6, 2))
                    txtDate.Focus()
                    Exit Sub
                End If
                arrTime = Nothing
            End If

            '-----------------------------------------------
            ' Check for implied values in event start time
            '-----------------------------------------------
            arrTime = Split(Trim(txtStart.Text), ":")

            If CDbl(arrTime(0)) > 24 Then
                MsgBox("Invalid hour", MsgBoxStyle.Exclamation)
                txtStart.SelectionStart = 0
                txtStart.SelectionLength = Len(Mid(txtStart.Text, 1, 2))
                txtStart.Focus()
                Exit Sub
            End If
            If CDbl(arrTime(1)) > 59 Then
                MsgBox("Invalid minutes", MsgBoxStyle.Exclamation)
                txtStart.SelectionStart = 3
                txtStart.SelectionLength = Len(Mid(txtStop.Text, 3, 2))
                txtStart.Focus()
                Exit Sub
            End If
            arrTime = Nothing

            '----------------------------------------------
            'Check for implied values in event stop time
            '-----------------------------------------------
            arrTime = Split(Trim(txtStop.Text), ":")
            If CDbl(arrTime(0)) > 24 Then
                MsgBox("Invalid hour", MsgBoxStyle.Exclamation)
                txtStop.SelectionStart = 0
                txtStop.SelectionLength = Len(Mid(txtStart.Text, 1, 2))
                txtStop.Focus()
                Exit Sub
            End If
            If CDbl(arrTime(1)) > 59 Then
                MsgBox("Invalid minutes", MsgBoxStyle.Exclamation)
                txtStop.SelectionStart = 3
                txtStop.SelectionLength = Len(Mid(txtStop.Text, 3, 2))
                txtStop.Focus()
                Exit Sub
            End If
            arrTime = Nothing

            ' Answering No discards the edits by reloading the selected event's stored values.
            If MsgBox("Are you sure want to save this event ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "X2 V 2.0") = MsgBoxResult.Yes Then
                Dim strRunOn As String
                Dim strTime As String
                If optRun(0).Checked = True Then
                    strRunOn = "0"
                    strTime = txtDate.Text
                Else
                    strRunOn = "1"
                    strTime = ""
                    ' CInt(True) is -1 and CInt(False) is 0, so Sunday and Tuesday checked build
                    ' "-10-1000" before the minus signs are removed.
                    Dim ctr As Integer = 0
                    For ctr = 0 To 6
                        strTime = strTime & CInt(chkDay(ctr).Checked)
                    Next
                    ' Stripping the minus signs leaves exactly one character per day, here
                    ' "1010000", which ViewEventsDetail reads back with Mid.
                    strTime = Replace(strTime, "-", "")
                End If

                ' The event name acts as the key: an existing name updates that row, so renaming
                ' here creates a new event instead of changing the old one.
                If IsEventExist(txtName.Text) = True Then
                    ' Each text value has its single quotes doubled so it stays inside its SQL
                    ' literal; the interval goes in unquoted as a number.
                    StrSQL = "UPDATE XEvent SET event_desc = '" & Replace(txtDescription.Text, "'", "''") & "', event_type = '" & strRunOn & "',event_day = '" & Replace(strTime, "'", "''") & "',start_time = '" & Replace(txtStart.Text, "'", "''") & "',end_time = '" & Replace(txtStop.Text, "'", "''") & "',event_interval = " & CLng(Val(txtInterval.Text)) & " WHERE event_name = '" & Replace(txtName.Text, "'", "''") & "'"
                    Execute(StrSQL)
                Else
                    ' Val reads only the leading digits, so pasted text such as "12a" is stored as
                    ' 12.
                    Execute("INSERT INTO XEvent (event_name,event_type, event_day, start_time, end_time, event_interval, event_desc) VALUES ('" & Replace(txtName.Text, "'", "''") & "','" & strRunOn & "','" & Replace(strTime, "'", "''") & "','" & Replace(txtStart.Text, "'", "''") & "','" & Replace(txtStop.Text, "'", "''") & "'," & CLng(Val(txtInterval.Text)) & ",'" & Replace(txtDescription.Text, "'", "''") & "')")
                End If
                ' Logged after the write, so the log entry is only made when Execute returned
                ' without an exception.
                save2log(myUsername & ": Save Event", "Save Event:" & vbNewLine & "  Event Name  = " & txtName.Text & vbNewLine & "  Description = " & txtDescription.Text)
                ' Refreshes the list so a newly inserted name appears.
                ShowEventsList()
            Else
                If lvEvents.Items.Count > 0 Then
                    ViewEventsDetail(lvEvents.SelectedItems(0).Text)
                Else
                    ' With an empty list there is nothing selected, so the fields are simply
                    ' reset.
                    ViewEventsDetail("")
                End If
            End If
        Catch ex As Exception
            ' Shows the full exception text, including the stack trace, for any failure during
            ' validation or saving.
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub frmEvent_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Must come before ShowEventsList, whose empty-table branch indexes both arrays.
        chkDay = New CheckBox() {chkDay_0, chkDay_1, chkDay_2, chkDay_3, chkDay_4, chkDay_5, chkDay_6}
        optRun = New RadioButton() {optRunOn_0, optRunOn_1}
        Call ShowEventsList()
        ' Selecting the date option raises its CheckedChanged handler, which enables the date box
        ' and disables the day boxes.
        optRun(0).Checked = True
        txtDate.Mask = "##-##-##"
        txtStart.Mask = "##:##"
        txtStop.Mask = "##:##"
    End Sub

    ''' <summary>
    ''' Reloads the details of the first selected item whenever the list is clicked.
    ''' </summary>
    Private Sub lvEvents_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvEvents.Click
        If lvEvents.Items.Count > 0 Then
            ViewEventsDetail(lvEvents.SelectedItems(0).Text)
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking deletes the selected event after confirmation, then refreshes the list and
    ''' reruns Load to reset the form to its starting state.
    ''' </summary>
    Private Sub lvEvents_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvEvents.DoubleClick
        ' With this in force, any failing step is skipped and execution moves on to the next line.
        On Error Resume Next
        If lvEvents.Items.Count > 0 Then
            If MsgBox("Are you sure want to delete this event ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "X2 V 2.0") = MsgBoxResult.Yes Then
                DeleteEvent(lvEvents.SelectedItems(0).Text)
                ShowEventsList()
                ViewEventsDetail(lvEvents.SelectedItems(0).Text)
                Call frmEvent_Load(sender, New System.EventArgs)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both option handlers apply the same rule, so the date box and the day boxes are never
    ''' enabled together.
    ''' </summary>
    Private Sub optRunOn_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optRunOn_0.CheckedChanged
        txtDate.Enabled = optRun(0).Checked
        Dim ctr As Integer
        For ctr = 0 To 6
            chkDay(ctr).Enabled = optRun(1).Checked
        Next
    End Sub

    Private Sub optRunOn_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optRunOn_1.CheckedChanged
        txtDate.Enabled = optRun(0).Checked
        Dim ctr As Integer
        For ctr = 0 To 6
            chkDay(ctr).Enabled = optRun(1).Checked
        Next
    End Sub

    Private Sub txtDescription_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescription.GotFocus
        HighlightMe(txtDescription)
    End Sub

    Private Sub txtInterval_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInterval.GotFocus
        HighlightMe(txtInterval)
    End Sub

    Private Sub txtName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.GotFocus
        HighlightMe(txtName)
    End Sub

    Private Sub chkDay_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDay_0.CheckedChanged

    End Sub

    Private Sub lvEvents_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvEvents.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Keeps the interval box numeric by letting only digits and Backspace through.
    ''' </summary>
    Private Sub txtInterval_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtInterval.KeyPress
        Select Case e.KeyChar
            Case "0" To "9"
                txtInterval.Focus()
            Case Chr(Keys.Back)
                txtInterval.Focus()
            Case Else
                ' Replacing the character with ChrW(0) stops the key from being entered.
                e.KeyChar = Microsoft.VisualBasic.ChrW(0)
        End Select
    End Sub

    Private Sub txtInterval_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInterval.TextChanged

    End Sub
End Class
