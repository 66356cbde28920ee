' Stand-in for the RichTextBoxPrintCtrl control: a RichTextBox that prints its text page by page
' with GDI+, written from frmLisenceAgreement's use of it.
Namespace Global.RichTextBoxPrintCtrl.RichTextBoxPrintCtrl

    Public Class RichTextBoxPrintCtrl
        Inherits RichTextBox

        ''' <summary>
        ''' Draws the text from charFrom to charTo inside the page margins and returns the index
        ''' of the first character that did not fit.
        ''' </summary>
        Public Function Print(ByVal charFrom As Integer, ByVal charTo As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs) As Integer
            Dim strPart As String = Text.Substring(charFrom, charTo - charFrom)
            Dim intFitted, intLines As Integer
            e.Graphics.MeasureString(strPart, Font, e.MarginBounds.Size, StringFormat.GenericDefault, intFitted, intLines)
            e.Graphics.DrawString(strPart.Substring(0, intFitted), Font, Brushes.Black, e.MarginBounds, StringFormat.GenericDefault)
            Return charFrom + intFitted
        End Function
    End Class
End Namespace
