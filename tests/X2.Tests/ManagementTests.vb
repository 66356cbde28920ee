''' <summary>
''' The management screens (partners, users, certificates, log, events, outbound/sent/received
''' lists) driven through their own handlers on data the test makes.
''' </summary>
Public Class ManagementTests

    ''' <summary>Raises a control's event (e.g. OnDoubleClick) so the form's own handler runs.</summary>
    Private Shared Sub Raise(ByVal ctl As Control, ByVal strOn As String, ByVal e As EventArgs)
        ' GetMethod looks up the non-public instance method whose single parameter has the exact
        ' runtime type of e, so a MouseEventArgs picks OnMouseClick(MouseEventArgs). A misspelled
        ' name yields Nothing and the Invoke call then throws NullReferenceException.
        ctl.GetType().GetMethod(strOn, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(ctl, {e})
    End Sub

    <Fact>
    Public Sub PartnerAddRefusalsEditAndDelete()
        ' Every test below starts from a new app folder and activation, so the tables it counts
        ' hold only the rows that test creates.
        NewAppFolder()
        Activate("M8EDI01")
        Dim frm As frmPartner = X2.My.MyProject.Forms.frmPartner
        frm.Show()
        ' The callback acts on the frmAddPartner dialog that cmdAddP opens below, and everything
        ' it does happens while that dialog is up.
        Using dlg As New OnDialog(Of frmAddPartner)(
            Sub(add)
                Using answer As New MsgBoxAnswer(DialogResult.Yes)
                    ' Each click fills one more required field, so the messages appear in
                    ' validation order: network, localname, SNRF, EDINUMBER, and finally the save
                    ' confirmation that the Yes answer accepts.
                    add.cmdSave.PerformClick()
                    add.cboNetwork.SelectedIndex = 0
                    add.cmdSave.PerformClick()
                    add.txtLocalname.Text = "M8 Partner"
                    add.cmdSave.PerformClick()
                    add.txtSNRF.Text = "M8SNRF"
                    add.cmdSave.PerformClick()
                    add.txtEdinumber.Text = "m8edi02"
                    add.cmdSave.PerformClick()
                    Assert.Equal({"You must specify your network name.", "You must enter localname.", "You must enter SNRF.", "You must enter EDINUMBER.", "Are you sure want to save this partner detail ?"}, answer.Texts)
                End Using
            End Sub)
            frm.cmdAddP.PerformClick()
        End Using
        ' Both the name and the key are stored upper-cased: "M8 Partner" becomes "M8 PARTNER" and
        ' "m8edi02" becomes "M8EDI02".
        Assert.Equal("M8 PARTNER", Scalar("SELECT localname FROM XPartner WHERE edinumber = 'M8EDI02'"))
        ' The partner list shows the EDI number in sub-item 1 and is refreshed after the dialog
        ' saves.
        Assert.Equal("M8EDI02", frm.lvPartner.Items(0).SubItems(1).Text)

        Using dlg As New OnDialog(Of frmAddPartner)(
            Sub(add)
                add.cboNetwork.SelectedIndex = 0
                add.txtLocalname.Text = "M8 Other"
                add.txtSNRF.Text = "X"
                add.txtEdinumber.Text = "M8EDI02"
                Using answer As New MsgBoxAnswer(DialogResult.Yes)
                    add.cmdSave.PerformClick()
                    ' The duplicate check goes by EDI number alone: a different localname and SNRF
                    ' do not get past it.
                    Assert.Equal("This partner already exist.", answer.Texts.Last())
                End Using
            End Sub)
            frm.cmdAddP.PerformClick()
        End Using

        frm.lvPartner.Items(0).Selected = True
        Using dlg As New OnDialog(Of frmAddPartner)(
            Sub(add)
                ' In edit mode the EDI number box is disabled, so the key of the edited row cannot
                ' change.
                Assert.False(add.txtEdinumber.Enabled)
                add.txtEmail.Text = "m8@example.com"
                Using answer As New MsgBoxAnswer(DialogResult.Yes)
                    add.cmdSave.PerformClick()
                End Using
            End Sub)
            frm.cmdEditP.PerformClick()
        End Using
        ' Unlike localname, the email is stored exactly as typed, in lower case. The count of 1
        ' below shows that the edit updated the row rather than inserting a second one.
        Assert.Equal("m8@example.com", Scalar("SELECT email FROM XPartner WHERE edinumber = 'M8EDI02'"))
        Assert.Equal(1L, Scalar("SELECT count(*) FROM XPartner"))

        ' A relationship row for the partner is enough to block its deletion, and the refusal
        ' leaves the XPartner count at 1.
        Sql("INSERT INTO XRelationship (edinumber, aprf, doc_name, direction) VALUES ('M8EDI02', 'BINARY', 'Non EDI Document', 'S')")
        frm.lvPartner.Items(0).Selected = True
        Using answer As New MsgBoxAnswer(DialogResult.Yes)
            frm.cmdDeleteP.PerformClick()
            Assert.Equal("Cannot delete partner has relationship detail.", answer.Texts.Last())
            Assert.Equal(1L, Scalar("SELECT count(*) FROM XPartner"))
            Sql("DELETE FROM XRelationship")
            ' The row is selected again before the second delete, so that attempt acts on the
            ' partner regardless of what the refused one did to the selection.
            frm.lvPartner.Items(0).Selected = True
            frm.cmdDeleteP.PerformClick()
        End Using
        Assert.Equal(0L, Scalar("SELECT count(*) FROM XPartner"))
        frm.Close()
    End Sub
    <Fact>
    Public Sub RelationshipAddEditAndDelete()
        NewAppFolder()
        Activate("M8EDI01")
        ' The partner is inserted directly, so the relationship dialog has a partner to attach to
        ' without going through the partner screen.
        Sql("INSERT INTO XPartner (edinumber, localname, network, snrf) VALUES ('M8EDI03', 'M8 REL', 'Leased line', 'M8S')")
        Dim frm As frmPartner = X2.My.MyProject.Forms.frmPartner
        frm.Show()
        ' The loop runs the same add twice with different process names. Both runs hit the same
        ' first three messages, and the second run is refused as a duplicate because document and
        ' direction match the first.
        For Each strProcess As String In {"pre.sh", "again.sh"}
            Using dlg As New OnDialog(Of frmAddRelationship)(
                Sub(rel)
                    Using answer As New MsgBoxAnswer(DialogResult.Yes)
                        rel.cmdSave.PerformClick()
                        ' Index 0 of the document list is the BINARY document and index 0 of
                        ' direction is Send, which are stored as aprf BINARY and direction S (see
                        ' the checks after the loop).
                        rel.cboDocument.SelectedIndex = 0
                        rel.cmdSave.PerformClick()
                        rel.cboDirection.SelectedIndex = 0
                        rel.txtProcess.Text = strProcess
                        rel.cmdSave.PerformClick()
                        Assert.Equal({"You must select the Document Name.", "You must specify direction of relationship.", "Are you sure want to save this relationship ?"}, answer.Texts.Take(3))
                        If strProcess = "again.sh" Then Assert.Equal("This relationship detail already exist.", answer.Texts.Last())
                    End Using
                End Sub)
                frm.cmdAddR.PerformClick()
            End Using
        Next
        Assert.Equal("BINARY|Send", frm.lvRelationship.Items(0).SubItems(1).Text & "|" & frm.lvRelationship.Items(0).SubItems(2).Text)
        ' The stored process is still pre.sh, so the refused second add changed nothing. A new
        ' relationship starts with status Pending.
        Assert.Equal("pre.sh|Pending", Scalar("SELECT prepost || '|' || status FROM XRelationship WHERE edinumber = 'M8EDI03' AND aprf = 'BINARY' AND direction = 'S'"))

        frm.lvRelationship.Items(0).Selected = True
        Using dlg As New OnDialog(Of frmAddRelationship)(
            Sub(rel)
                ' The edit dialog is preloaded from the selected row; saving the changed process
                ' updates that same row, the only one in the table.
                Assert.Equal("pre.sh", rel.txtProcess.Text)
                rel.txtProcess.Text = "post.sh"
                Using answer As New MsgBoxAnswer(DialogResult.Yes)
                    rel.cmdSave.PerformClick()
                End Using
            End Sub)
            frm.cmdEditR.PerformClick()
        End Using
        Assert.Equal("post.sh", Scalar("SELECT prepost FROM XRelationship"))

        ' A queued transaction for the same partner and document blocks the delete. The message
        ' names the partner as localname-edinumber, here "M8 REL-M8EDI03".
        Sql("INSERT INTO XTransaction (edinumber, aprf, snrf, trans_type, status) VALUES ('M8EDI03', 'BINARY', '1', 'O', 'Queued')")
        frm.lvRelationship.Items(0).Selected = True
        Using answer As New MsgBoxAnswer(DialogResult.Yes)
            frm.cmdDeleteR.PerformClick()
            Assert.Equal("Cannot delete relationship (M8 REL-M8EDI03) has transaction document.", answer.Texts.Last())
            Sql("DELETE FROM XTransaction")
            frm.lvRelationship.Items(0).Selected = True
            frm.cmdDeleteR.PerformClick()
        End Using
        Assert.Equal(0L, Scalar("SELECT count(*) FROM XRelationship"))
        Assert.Equal(0, frm.lvRelationship.Items.Count)
        frm.Close()
    End Sub

    <Fact>
    Public Sub UserAddUpdateDeleteAndRightsGateMenusAtLogin()
        NewAppFolder()
        Activate("M8EDI01")
        Dim frm As New frmUser
        frm.Show()
        ' Controls.Find with True searches nested containers; indexing (0) throws if no control of
        ' that name exists.
        Dim lvUser As ListView = frm.Controls.Find("lvUser", True)(0)
        ' A single left click at (0,0) with no wheel movement; it is reused for both the click and
        ' the double-click handlers.
        Dim click As New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)
        Using answer As New MsgBoxAnswer(DialogResult.Yes)
            ' With nothing filled the username is reported first, then the password, and no
            ' confirmation is shown until both exist.
            frm.cmdSave.PerformClick()
            frm.txtUsername.Text = "m8user"
            frm.cmdSave.PerformClick()
            Assert.Equal({"You must specify username.", "You must specify password."}, answer.Texts)
            frm.txtPassword.Text = "pw1"
            frm.chkSent.Checked = True
            frm.chkEvent.Checked = True
            frm.cmdSave.PerformClick()
            ' Saving again under the same username updates the existing row, so the final row
            ' holds pw2 with outbound, sent and event set and received clear: "pw2|1|1|0|1".
            frm.txtPassword.Text = "pw2"
            frm.chkOutbound.Checked = True
            frm.cmdSave.PerformClick()
        End Using
        Assert.Equal("pw2|1|1|0|1", Scalar("SELECT cpassword || '|' || outbound || '|' || sent || '|' || received || '|' || event FROM XUser WHERE cusername = 'm8user'"))
        Dim itm As ListViewItem = lvUser.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "m8user")
        itm.Selected = True
        ' The list's click handler loads the selected user's rights back into the check boxes.
        ' Only the three boxes ticked while saving may come back checked.
        Raise(lvUser, "OnMouseClick", click)
        Assert.True(frm.chkOutbound.Checked And frm.chkSent.Checked And frm.chkEvent.Checked)
        Assert.False(frm.chkReceived.Checked Or frm.chkPartner.Checked Or frm.chkDocument.Checked Or frm.chkUser.Checked Or frm.chkImmediate.Checked Or frm.chkScheduller.Checked Or frm.chkNetwork.Checked)

        Dim login As New frmLogin
        login.Show()
        login.txtUsername.Text = "m8user"
        login.txtPassword.Text = "pw2"
        ' Logging in as the new user applies the stored rights to the main menu: outbound, sent
        ' and event items are enabled, the others asked about are disabled.
        login.cmdOK.PerformClick()
        Dim main As mdiMain = X2.My.MyProject.Forms.mdiMain
        Assert.True(main.mnuOutbound.Enabled And main.mnuSent.Enabled And main.mnuEventMgt.Enabled)
        Assert.False(main.mnuReceived.Enabled Or main.mnuPartner.Enabled Or main.mnuUser.Enabled Or main.mnuNetConfiguration.Enabled)
        main.Hide()

        itm = lvUser.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "m8user")
        itm.Selected = True
        Using answer As New MsgBoxAnswer(DialogResult.Yes)
            ' A double click on a selected user, confirmed with Yes, deletes that user, leaving
            ' only the default admin in both the table and the list.
            Raise(lvUser, "OnMouseDoubleClick", click)
        End Using
        Assert.Equal(0L, Scalar("SELECT count(*) FROM XUser WHERE cusername = 'm8user'"))
        Assert.Equal({"admin"}, lvUser.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        frm.Close()
    End Sub

    <Fact>
    Public Sub CertificateAddViewPartnerUseAndDelete()
        Dim strApp As String = NewAppFolder()
        Activate("M8EDI01")
        ' frmaddcertificate copies into StartupPath\cer (the test host's folder), the readers take
        ' appPath\cer: here both are one folder.
        Dim strCer As String = Path.Combine(Application.StartupPath, "cer")
        Directory.CreateDirectory(strCer)
        ' ln -s creates a symbolic link named cer inside the app folder that points at the host's
        ' cer folder, which is how both paths end up as one folder.
        Run("ln", "-s """ & strCer & """ cer", strApp)
        ' A GUID in the file name keeps these files apart from anything else in the shared host
        ' folder. The Finally block deletes only files with this name.
        Dim strName As String = "M8" & Guid.NewGuid().ToString("N")
        ' The certificate pair is created with password secret and a subject of country,
        ' organisation and common name; the detail check further down expects exactly these
        ' fields.
        MakeCertificate(strApp, strName, "secret", "/C=ID/O=M8 Org/CN=M8 Test")
        Dim frm As frmCertificate = X2.My.MyProject.Forms.frmCertificate
        frm.Show()
        Try
            Using dlg As New OnDialog(Of frmaddcertificate)(
                Sub(add)
                    Using answer As New MsgBoxAnswer
                        ' Refusals come in order: no file chosen, then no certificate name, then a
                        ' wrong password for the .pfx. Only the fourth click with the right
                        ' password saves.
                        add.cmdSave.PerformClick()
                        add.FILENAME = Path.Combine(strApp, strName & ".pfx")
                        add.txtfilenameCer.Text = add.FILENAME
                        add.cmdSave.PerformClick()
                        add.txtCername.Text = "M8PFX"
                        add.txtCerPassword.Text = "wrong"
                        add.cmdSave.PerformClick()
                        Assert.Equal({"Please browse a certificate", "Please fill certificate name", "Password not valid"}, answer.Texts)
                        add.txtCerPassword.Text = "secret"
                        add.cmdSave.PerformClick()
                    End Using
                End Sub)
                frm.cmdAdd.PerformClick()
            End Using
            Using dlg As New OnDialog(Of frmaddcertificate)(
                Sub(add)
                    add.FILENAME = Path.Combine(strApp, strName & ".cer")
                    add.txtfilenameCer.Text = add.FILENAME
                    add.txtCername.Text = "M8CER"
                    ' A .cer file goes through without any password check, and no message box is
                    ' expected.
                    add.cmdSave.PerformClick()
                End Sub)
                frm.cmdAdd.PerformClick()
            End Using
            ' The stored validity runs from today to 365 days later, formatted day-month-year with
            ' dashes, as the certificate made above is expected to have.
            Dim strValid As String = Format(Date.Now, "dd-MM-yyyy") & "|" & Format(Date.Now.AddDays(365), "dd-MM-yyyy")
            ' Only the file name is stored, not the folder. The .pfx keeps its password and
            ' flagprivate 1, while the .cer has an empty password and flagprivate 0.
            Assert.Equal(strName & ".pfx|secret|" & strValid & "|1", Scalar("SELECT filenamex || '|' || passwordx || '|' || validfrom || '|' || validto || '|' || flagprivate FROM XCer WHERE namecertificate = 'M8PFX'"))
            Assert.Equal(strName & ".cer||" & strValid & "|0", Scalar("SELECT filenamex || '|' || passwordx || '|' || validfrom || '|' || validto || '|' || flagprivate FROM XCer WHERE namecertificate = 'M8CER'"))
            Assert.True(File.Exists(Path.Combine(strCer, strName & ".pfx")) And File.Exists(Path.Combine(strCer, strName & ".cer")))
            ' Sub-item 1 of the certificate list holds the certificate name, and M8CER is listed
            ' before M8PFX.
            Assert.Equal({"M8CER", "M8PFX"}, frm.lvcert.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text))

            For Each itm As ListViewItem In frm.lvcert.Items
                ' One row at a time is selected, and deselected after its view, so cmdView always
                ' sees a single selection.
                itm.Selected = True
                Using dlg As New OnDialog(Of frmCertDetail)(
                    Sub(detail) Assert.Contains("Country=ID" & vbCrLf & "State=" & vbCrLf & "Location=" & vbCrLf & "Okula=M8 Org" & vbCrLf & "Division=" & vbCrLf & "Company Name =M8 Test" & vbCrLf & "Email=" & vbCrLf & "Version   :3", detail.rtbInfo.Text))
                    frm.cmdView.PerformClick()
                End Using
                itm.Selected = False
            Next

            ' A partner using the second certificate keeps it through an edit.
            cerconfig = "M8PFX"
            Sql("INSERT INTO XPartner (edinumber, localname, network, snrf, usecert, cername) VALUES ('M8EDI04', 'M8 CERT', 'Leased line', 'M8S', '1', 'M8CER')")
            Dim frmP As frmPartner = X2.My.MyProject.Forms.frmPartner
            frmP.Show()
            Using dlg As New OnDialog(Of frmAddPartner)(
                Sub(add)
                    Assert.True(add.CBUseCertificate.Checked)
                    ' The edit dialog restores the partner's certificate choice, and saving it
                    ' keeps usecert 1 and cername M8CER.
                    Assert.Equal("M8CER", add.cbcer.Text)
                    Using answer As New MsgBoxAnswer(DialogResult.Yes)
                        add.cmdSave.PerformClick()
                    End Using
                End Sub)
                frmP.cmdEditP.PerformClick()
            End Using
            frmP.Close()
            Assert.Equal("1|M8CER", Scalar("SELECT usecert || '|' || cername FROM XPartner"))

            Using answer As New MsgBoxAnswer(DialogResult.Yes)
                frm.lvcert.Items(0).Selected = True
                ' Item 0 is M8CER, used by the partner, and item 1 is M8PFX, named in cerconfig;
                ' both deletes are refused and the table still holds two rows. Filtering on "This"
                ' skips the Yes/No prompts.
                frm.cmdDelete.PerformClick()
                frm.lvcert.Items(1).Selected = True
                frm.cmdDelete.PerformClick()
                Assert.Equal({"This certificate is being used for partner", "This certificate is being used in X2M8EDI01"}, answer.Texts.Where(Function(t) t.StartsWith("This")))
                Assert.Equal(2L, Scalar("SELECT count(*) FROM XCer"))
                ' With the partner gone, M8CER is no longer in use and the next delete succeeds,
                ' leaving only M8PFX.
                Sql("DELETE FROM XPartner")
                frm.lvcert.Items(0).Selected = True
                frm.cmdDelete.PerformClick()
            End Using
            Assert.Equal("M8PFX", Scalar("SELECT group_concat(namecertificate) FROM XCer"))
        Finally
            cerconfig = ""
            frm.Close()
            For Each strFile As String In Directory.GetFiles(strCer, strName & ".*")
                File.Delete(strFile)
            Next
        End Try
    End Sub

    <Fact>
    Public Sub ActivityLogListsNewestFirstShowsDetailAndClears()
        NewAppFolder()
        Activate("M8EDI01")
        ' Columns are log date, log time, action and detail. Newest first means the later date
        ' wins even with a smaller time, and among equal dates the larger time comes first: new,
        ' middle, old.
        Sql("INSERT INTO XLog VALUES ('20240101', '10000000', 'old', ''), ('20240102', '09000000', 'new', 'line 1' || char(13, 10) || 'line 2'), ('20240101', '11000000', 'middle', '')")
        Dim frm As New frmLog
        frm.Show()
        Assert.Equal({"new", "middle", "old"}, frm.lvLog.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(2).Text))
        ' In the list the CR LF inside the detail is shown as a single space, while the detail
        ' dialog below shows the original line break.
        Assert.Equal("line 1 line 2", frm.lvLog.Items(0).SubItems(3).Text)
        frm.lvLog.Items(0).Selected = True
        Using dlg As New OnDialog(Of frminfo2)(
            Sub(info) Assert.Equal("Activity Log Detail|line 1" & vbCrLf & "line 2", info.Text & "|" & info.rtbInfo.Text))
            Raise(frm.lvLog, "OnDoubleClick", EventArgs.Empty)
        End Using
        Using answer As New MsgBoxAnswer
            ' Button1 clears the whole log, reports completion, and empties the list as well as
            ' XLog.
            frm.Button1.PerformClick()
            Assert.Equal({"Delete log complete."}, answer.Texts)
        End Using
        Assert.Equal(0L, Scalar("SELECT count(*) FROM XLog"))
        Assert.Equal(0, frm.lvLog.Items.Count)
        frm.Close()
    End Sub

    <Fact>
    Public Sub EventAddByDateAndWeekDaysUpdateAndDelete()
        NewAppFolder()
        Activate("M8EDI01")
        Dim frm As New frmEvent
        frm.Show()
        ' The two-digit current year keeps the day in the entered date inside the year the form
        ' accepts.
        Dim strYear As String = Format(Date.Now, "yy")
        Using answer As New MsgBoxAnswer(DialogResult.Yes)
            ' The same message repeats while a field stays wrong, for example the interval message
            ' before and after the times are entered, so Distinct compares the ordered list of
            ' different messages.
            frm.cmdSave.PerformClick()
            frm.txtName.Text = "M8 by date"
            frm.cmdSave.PerformClick()
            frm.txtDescription.Text = "once"
            frm.cmdSave.PerformClick()
            frm.txtStart.Text = "08:00"
            frm.txtStop.Text = "17:30"
            frm.cmdSave.PerformClick()
            frm.txtInterval.Text = "15"
            frm.cmdSave.PerformClick()
            ' The date is day-month-year with a two-digit year: month 13 gives "Invalid Month",
            ' while an empty date earlier gave "Invalid Year ".
            frm.txtDate.Text = "15-13-" & strYear
            frm.cmdSave.PerformClick()
            frm.txtDate.Text = "15-06-" & strYear
            frm.cmdSave.PerformClick()
            Assert.Equal({"You must enter event name.", "You must enter event description.", "You must enter event interval.", "Invalid Year ", "Invalid Month", "Are you sure want to save this event ?"}, answer.Texts.Distinct())

            frm.txtName.Text = "M8 by day"
            ' optRunOn_1 switches the event to weekday mode, where at least one day box must be
            ' ticked before saving.
            frm.optRunOn_1.Checked = True
            frm.cmdSave.PerformClick()
            Assert.Equal("You must select the day first.", answer.Texts.Last())
            frm.chkDay_1.Checked = True
            frm.chkDay_5.Checked = True
            ' A new name makes this save a second event. Its days are stored as seven flag
            ' characters, one per chkDay_n: boxes 1 and 5 give "0100010".
            frm.cmdSave.PerformClick()
        End Using
        ' Event type 0 marks a run on one date and type 1 a run on week days; start, stop,
        ' interval and description are stored as entered.
        Assert.Equal("0|15-06-" & strYear & "|08:00|17:30|15|once", Scalar("SELECT event_type || '|' || event_day || '|' || start_time || '|' || end_time || '|' || event_interval || '|' || event_desc FROM XEvent WHERE event_name = 'M8 by date'"))
        Assert.Equal("1|0100010", Scalar("SELECT event_type || '|' || event_day FROM XEvent WHERE event_name = 'M8 by day'"))
        Assert.Equal({"M8 by date", "M8 by day"}, frm.lvEvents.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))

        frm.lvEvents.Items(1).Selected = True
        ' A click on the selected event loads it back into the form, days and interval included.
        Raise(frm.lvEvents, "OnClick", EventArgs.Empty)
        Assert.True(frm.optRunOn_1.Checked And frm.chkDay_1.Checked And frm.chkDay_5.Checked And Not frm.chkDay_0.Checked)
        Assert.Equal("15", frm.txtInterval.Text)
        frm.txtInterval.Text = "30"
        frm.chkDay_0.Checked = True
        Using answer As New MsgBoxAnswer(DialogResult.Yes)
            ' Saving the loaded event updates it in place: adding day 0 turns "0100010" into
            ' "1100010", the interval becomes 30 and the count stays 2.
            frm.cmdSave.PerformClick()
        End Using
        Assert.Equal("1100010|30", Scalar("SELECT event_day || '|' || event_interval FROM XEvent WHERE event_name = 'M8 by day'"))
        Assert.Equal(2L, Scalar("SELECT count(*) FROM XEvent"))

        frm.lvEvents.Items(0).Selected = True
        Using answer As New MsgBoxAnswer(DialogResult.Yes)
            ' A confirmed double click deletes the selected event and refreshes the list; item 0
            ' is the by-date event here.
            Raise(frm.lvEvents, "OnDoubleClick", EventArgs.Empty)
        End Using
        Assert.Equal("M8 by day", Scalar("SELECT group_concat(event_name) FROM XEvent"))
        Assert.Equal({"M8 by day"}, frm.lvEvents.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        frm.lvEvents.Items(0).Selected = True
        Using answer As New MsgBoxAnswer(DialogResult.Yes)
            Raise(frm.lvEvents, "OnDoubleClick", EventArgs.Empty)
        End Using
        Assert.Equal(0, frm.lvEvents.Items.Count)
        frm.Close()
    End Sub

    ''' <summary>A partner with a relationship and two outbound, two sent and two received transactions.</summary>
    Private Shared Function NewTransactions() As String
        Dim strApp As String = NewAppFolder()
        Activate("M8EDI01")
        Sql("INSERT INTO XPartner (edinumber, localname, network, snrf) VALUES ('M8EDI05', 'M8 LIST', 'Leased line', 'M8S')")
        Sql("INSERT INTO XRelationship (edinumber, aprf, doc_name, direction) VALUES ('M8EDI05', 'BINARY', 'Non EDI Document', 'S')")
        ' Each entry is trans_type, SNRF and status separated by bars; the SNRF also names the
        ' transaction's file, for example M8O1.txt.
        For Each strRow As String In {"O|M8O1|Queued", "O|M8O2|Deffered", "S|M8S1|Sent", "S|M8S2|Delivered", "R|M8R1|Received", "R|M8R2|Received"}
            Dim arr() As String = strRow.Split("|"c)
            ' Every row gets the same three datetime stamps, so list columns and detail texts
            ' built from them are identical across rows.
            Sql("INSERT INTO XTransaction (edinumber, aprf, snrf, trans_type, status, filename, datetime1, datetime2, datetime5) VALUES ('M8EDI05', 'BINARY', ?, ?, ?, ?, '20240105:10203040', '20240106:11213141', '20240107:12223242')", arr(1), arr(0), arr(2), arr(1) & ".txt")
        Next
        Return strApp
    End Function

    Private Shared Sub SelectOnly(ByVal lv As ListView, ByVal strSnrf As String)
        For Each itm As ListViewItem In lv.Items
            ' The SNRF is in sub-item 3 of every transaction list. Rows that don't match are
            ' deselected, so exactly the matching rows end up selected.
            itm.Selected = (itm.SubItems(3).Text = strSnrf)
        Next
    End Sub

    <Fact>
    Public Sub OutboundChangeInformationAndDelete()
        NewTransactions()
        Dim frm As New frmOutbound
        frm.Show()
        Dim lv As ListView = frm.Controls.Find("lvOutbound", True)(0)
        ' Sub-item 2 is dropped by its index n before joining, and the datetime1 stamp is shown as
        ' day, month name and year followed by the time split into colon pairs.
        Assert.Equal({"M8 LIST|Non EDI Document|M8O1|05 Jan 2024|10:20:30:40|Queued", "M8 LIST|Non EDI Document|M8O2|05 Jan 2024|10:20:30:40|Deffered"},
                     lv.Items.Cast(Of ListViewItem).Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Where(Function(s, n) n <> 2).Select(Function(s) s.Text))))
        SelectOnly(lv, "M8O1")
        ' cmdChange swaps a selected outbound row between Queued and Deffered: M8O1 goes from
        ' Queued to Deffered and M8O2 the other way, giving "Deffered|Queued" in SNRF order.
        frm.cmdChange.PerformClick()
        SelectOnly(lv, "M8O2")
        frm.cmdChange.PerformClick()
        Assert.Equal("Deffered|Queued", Scalar("SELECT group_concat(status, '|') FROM (SELECT status FROM XTransaction WHERE trans_type = 'O' ORDER BY snrf)"))
        SelectOnly(lv, "M8O1")
        Using dlg As New OnDialog(Of frminfo2)(
            Sub(info)
                Assert.Equal("Outbound Transaction Detail", info.Text)
                Assert.Contains("Trading Partner    = M8 LIST" & vbCrLf & "  EDI Number         = M8EDI05", info.rtbInfo.Text)
                Assert.Contains("SNRF               = M8O1", info.rtbInfo.Text)
                Assert.Contains("Status             = Deffered", info.rtbInfo.Text)
            End Sub)
            frm.cmdInformation.PerformClick()
        End Using
        For Each itm As ListViewItem In lv.Items
            itm.Selected = True
        Next
        Using answer As New MsgBoxAnswer(DialogResult.Yes)
            ' With every row selected, one confirmed delete removes all outbound transactions and
            ' leaves the four sent and received rows.
            frm.cmdDelete.PerformClick()
        End Using
        Assert.Equal(0L, Scalar("SELECT count(*) FROM XTransaction WHERE trans_type = 'O'"))
        Assert.Equal(4L, Scalar("SELECT count(*) FROM XTransaction"))
        Assert.Equal(0, lv.Items.Count)
        frm.Close()
    End Sub

    <Fact>
    Public Sub SentResendDeleteInformationAndView()
        Dim strApp As String = NewTransactions()
        ' The document for M8S2 is written under its stored file name in the app folder; the
        ' viewer below shows its two segments without the line feed between them.
        File.WriteAllText(Path.Combine(strApp, "M8S2.txt"), "UNA:+.? '" & vbLf & "UNB+M8'")
        Dim frm As New frmSent
        frm.Show()
        Dim lv As ListView = frm.Controls.Find("lvSent", True)(0)
        Assert.Equal(2, lv.Items.Count)
        SelectOnly(lv, "M8S2")
        Using dlg As New OnDialog(Of frminfo2)(
            Sub(info)
                Assert.Equal("Sending Transaction Detail", info.Text)
                ' The sent list's detail reports datetime2 as the sent time, in the same
                ' day-month-year and colon-paired time layout.
                Assert.Contains("Sent Datetime      = 06 Jan 2024,11:21:31:41", info.rtbInfo.Text)
            End Sub)
            frm.cmdInformation.PerformClick()
        End Using
        Using dlg As New OnDialog(Of frmInfo)(Sub(info) Assert.Equal("UNA:+.? 'UNB+M8'", info.rtbInfo.Text))
            frm.cmdView.PerformClick()
        End Using
        SelectOnly(lv, "M8S1")
        ' Resend moves the transaction back to outbound with status Requeued, so it leaves the
        ' sent list without a delete.
        frm.cmdResend.PerformClick()
        Assert.Equal("O|Requeued", Scalar("SELECT trans_type || '|' || status FROM XTransaction WHERE snrf = 'M8S1'"))
        Assert.Equal({"M8S2"}, lv.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(3).Text))
        SelectOnly(lv, "M8S2")
        Using answer As New MsgBoxAnswer(DialogResult.Yes)
            frm.cmdDelete.PerformClick()
        End Using
        Assert.Equal(0L, Scalar("SELECT count(*) FROM XTransaction WHERE trans_type = 'S'"))
        Assert.Equal(0, lv.Items.Count)
        frm.Close()
    End Sub

    <Fact>
    Public Sub ReceivedInformationAndDelete()
        NewTransactions()
        Dim frm As New frmReceived
        frm.Show()
        Dim lv As ListView = frm.Controls.Find("lvReceived", True)(0)
        SelectOnly(lv, "M8R2")
        Using dlg As New OnDialog(Of frminfo2)(
            Sub(info)
                Assert.Equal("Receiving Transaction Detail", info.Text)
                Assert.Contains("SNRF               = M8R2", info.rtbInfo.Text)
            End Sub)
            frm.cmdInformation.PerformClick()
        End Using
        Using answer As New MsgBoxAnswer(DialogResult.Yes)
            frm.cmdDelete.PerformClick()
        End Using
        ' Only the selected received row is deleted; M8R1 stays in both the table and the list.
        Assert.Equal("M8R1", Scalar("SELECT group_concat(snrf) FROM XTransaction WHERE trans_type = 'R'"))
        Assert.Equal({"M8R1"}, lv.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(3).Text))
        frm.Close()
    End Sub

    <Fact>
    Public Sub ManualEntryFindsTheShippedFile()
        ' The entry opens StartupPath\<manual>: in the test host that is the host's folder.
        Dim strManual As String = "User Manual Aplikasi eXpert eXchange (X2).chm"
        ' Overwriting with True lets the copy succeed even if an earlier run left the manual
        ' behind, and the Finally block removes it either way.
        File.Copy(Path.Combine(TestBin, strManual), Path.Combine(Application.StartupPath, strManual), True)
        Try
            X2.My.MyProject.Forms.mdiMain.ManualToolStripMenuItem.PerformClick()
        Catch ex As ComponentModel.Win32Exception
            ' Mono 6.8 on Linux refuses to shell-open a document (5, Access denied); a missing file would be 2.
            Assert.NotEqual(2, ex.NativeErrorCode)
        Finally
            File.Delete(Path.Combine(Application.StartupPath, strManual))
        End Try
    End Sub
End Class
