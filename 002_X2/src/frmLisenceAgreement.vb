''' <summary>
''' Printing runs through PrintDocument1's events, with checkPrint carrying the text position from
''' one page to the next.
''' </summary>
Public Class frmLisenceAgreement

    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub cmdOK_Click(sender As System.Object, e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' PrintDialog1 is bound to PrintDocument1, so Print uses the printer the user picked and
    ''' raises BeginPrint, then PrintPage once per page.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        If PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            PrintDocument1.Print()
        End If

        Exit Sub
    End Sub

    ''' <summary>
    ''' Index of the first character not yet printed.
    ''' </summary>
    Private checkPrint As Integer

    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        'Start at the beginning of the text
        checkPrint = 0
    End Sub

    ''' <summary>
    ''' Print returns the index after the last character that fit, e.g. 5000 characters with 2100
    ''' fitting gives 2100, so another page follows; empty text ends after one page.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        'Make the RichTextBoxPrintCtrl object draw the next page and
        'tell us if any text remains to be printed
        checkPrint = RichTextBoxPrintCtrl1.Print(checkPrint, RichTextBoxPrintCtrl1.TextLength, e)
        'Check for more pages
        If checkPrint < RichTextBoxPrintCtrl1.TextLength Then
            e.HasMorePages = True
        Else
            e.HasMorePages = False
        End If

    End Sub

   
    ''' <summary>
    ''' Preview drives the same BeginPrint and PrintPage handlers.
    ''' </summary>
    Private Sub btnPrintPreview_Click(sender As System.Object, e As System.EventArgs) Handles btnPrintPreview.Click
        PrintPreviewDialog1.ShowDialog()
    End Sub

    Private Sub btnPageSetup_Click(sender As System.Object, e As System.EventArgs) Handles btnPageSetup.Click
        PageSetupDialog1.ShowDialog()
    End Sub
End Class
