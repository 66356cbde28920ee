''' <summary>
''' Each view is reachable from both a menu item and a toolbar button, and the two handlers do the
''' same thing, so changing one view means changing both. Every child form is used through its
''' default instance, so a form closed earlier is created again on its next use.
''' </summary>
Public Class mdiMain

    ''' <summary>
    ''' Setting MdiParent only works because the designer sets IsMdiContainer to True. It must
    ''' happen before OpenForm, so the form shows inside this window and not as a separate top-level
    ''' window.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        frmOutbound.MdiParent = Me
        OpenForm(frmOutbound)
    End Sub

    ''' <summary>
    ''' The End statement stops the process at once. FormClosing never fires on this path, so the
    ''' user is asked only once. Open child forms are not given a chance to run their own closing
    ''' code.
    ''' </summary>
    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Dim Ask As MsgBoxResult
        ' The style flags are separate bit values, so adding them combines them: YesNo 4 +
        ' Question 32 + DefaultButton1 0 gives 36. That makes Yes the default answer.
        Ask = MsgBox("Do you want exit from X2 ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton1, "X2 V 2.0")
        If Ask = MsgBoxResult.Yes Then
            End
        End If
    End Sub

    Private Sub mnuOutbound_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOutbound.Click
        frmOutbound.MdiParent = Me
        OpenForm(frmOutbound)
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        frmSent.MdiParent = Me
        OpenForm(frmSent)
    End Sub

    Private Sub mnuSent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSent.Click
        frmSent.MdiParent = Me
        OpenForm(frmSent)
    End Sub

    Private Sub mnuReceived_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReceived.Click
        frmReceived.MdiParent = Me
        OpenForm(frmReceived)
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        frmReceived.MdiParent = Me
        OpenForm(frmReceived)
    End Sub

    Private Sub mnuPartner_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPartner.Click
        frmPartner.MdiParent = Me
        OpenForm(frmPartner)
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        frmPartner.MdiParent = Me
        OpenForm(frmPartner)
    End Sub

    Private Sub mnuDocuments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDocuments.Click
        frmdocument.MdiParent = Me
        OpenForm(frmdocument)
    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        frmdocument.MdiParent = Me
        OpenForm(frmdocument)
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        frmUser.MdiParent = Me
        OpenForm(frmUser)
    End Sub

    Private Sub mnuUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUser.Click
        frmUser.MdiParent = Me
        OpenForm(frmUser)
    End Sub

    Private Sub mnuActivity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuActivity.Click
        frmLog.MdiParent = Me
        OpenForm(frmLog)
    End Sub

    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        frmLog.MdiParent = Me
        OpenForm(frmLog)
    End Sub

    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        frmConnection.MdiParent = Me
        OpenForm(frmConnection)
    End Sub

    Private Sub mnuImmediate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImmediate.Click
        frmConnection.MdiParent = Me
        OpenForm(frmConnection)
    End Sub

    Private Sub mnuScheduller_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuScheduller.Click
        frmScheduller.MdiParent = Me
        OpenForm(frmScheduller)
    End Sub

    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        frmScheduller.MdiParent = Me
        OpenForm(frmScheduller)
    End Sub

    Private Sub mnuNetConfiguration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNetConfiguration.Click
        frmConfiguration.MdiParent = Me
        OpenForm(frmConfiguration)
    End Sub

    Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
        frmConfiguration.MdiParent = Me
        OpenForm(frmConfiguration)
    End Sub

    Private Sub ToolStripButton11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
        frmEvent.MdiParent = Me
        OpenForm(frmEvent)
    End Sub

    Private Sub mnuEventMgt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEventMgt.Click
        frmEvent.MdiParent = Me
        OpenForm(frmEvent)
    End Sub

    ''' <summary>
    ''' About has a menu item but no toolbar button.
    ''' </summary>
    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        frmabt.MdiParent = Me
        OpenForm(frmabt)
    End Sub

    ''' <summary>
    ''' This is the same prompt as mnuExit_Click and FormClosing, so any change to the wording or
    ''' title must be made in all three.
    ''' </summary>
    Private Sub ToolStripButton12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton12.Click
        Dim Ask As MsgBoxResult
        Ask = MsgBox("Do you want exit from X2 ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton1, "X2 V 2.0")
        If Ask = MsgBoxResult.Yes Then
            End
        End If
    End Sub

    ''' <summary>
    ''' The designer hides mnuPrintSetup, so this handler runs only if that item is made visible.
    ''' The dialog's result is not used.
    ''' </summary>
    Private Sub mnuPrintSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrintSetup.Click
        PrintDialog.ShowDialog()
    End Sub

    ''' <summary>
    ''' Every other way of closing the window, such as the title-bar button or Alt+F4, comes through
    ''' here.
    ''' </summary>
    Private Sub mdiMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Ask As MsgBoxResult
        Ask = MsgBox("Do you want exit from X2 ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton1, "X2 V 2.0")
        If Ask = MsgBoxResult.Yes Then
            End
        Else
            ' Cancelling leaves the main window and all its child forms open.
            e.Cancel = True
        End If
    End Sub

    Private Sub mdiMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The date is built from today's parts, so its time is midnight. CStr then prints only the
        ' date in the current culture's short format.
        Dim today As Date = New Date(Now.Year, Now.Month, Now.Day)
        ' No Interval is set in the designer, so the Windows Forms default of 100 ms applies and
        ' the clock refreshes about ten times a second.
        Timer1.Enabled = True
        tlsUsername.Text = myUsername
        tlsDate.Text = CStr(today)
        ' This first value is a TimeSpan string, for example "14:05:09.1234567". From the first
        ' tick onward the text switches to the culture time format, for example "2:05:09 PM".
        tlsTime.Text = System.DateTime.Now.TimeOfDay.ToString
        ' This replaces the title text set by the designer.
        Me.Text = "eXpert eXchange(X2) V 2.0"
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' TimeOfDay returns a Date whose date part is the default date, so CStr prints only the
        ' time.
        tlsTime.Text = CStr(TimeOfDay())
    End Sub

    Private Sub ToolStripButton13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton13.Click
        frmCertificate.MdiParent = Me
        OpenForm(frmCertificate)
    End Sub

    Private Sub MnuCertificate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuCertificate.Click
        frmCertificate.MdiParent = Me
        OpenForm(frmCertificate)
    End Sub

    Private Sub ManualToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManualToolStripMenuItem.Click
        ' The .chm file must sit in the folder of the executable. The shell opens it with whatever
        ' program is associated with that extension, and Process.Start throws if the file is
        ' missing.
        System.Diagnostics.Process.Start(Application.StartupPath & "\User Manual Aplikasi eXpert eXchange (X2).chm")
    End Sub

End Class
