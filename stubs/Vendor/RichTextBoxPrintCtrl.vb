' Stands in for ExtendedRichTextBox.RichTextBoxPrintCtrl: a RichTextBox that prints its text page by
' page. Mono has no EM_FORMATRANGE, so the plain text is measured and drawn in the control's font.
Imports System.Drawing.Printing

Namespace ExtendedRichTextBox

    Public Class RichTextBoxPrintCtrl
        Inherits RichTextBox

        ''' <summary>
        ''' Draws as much of the text from charFrom to charTo as fits in the page's margins and returns
        ''' the index of the first character not drawn (charTo when all fitted).
        ''' </summary>
        Public Function Print(charFrom As Integer, charTo As Integer, e As PrintPageEventArgs) As Integer
            Dim text = Me.Text
            charTo = Math.Min(charTo, text.Length)
            If charFrom >= charTo Then Return charTo
            text = text.Substring(charFrom, charTo - charFrom)
            Dim fitted, lines As Integer
            Using format As New StringFormat With {.FormatFlags = StringFormatFlags.LineLimit}
                e.Graphics.MeasureString(text, Font, e.MarginBounds.Size, format, fitted, lines)
                ' Nothing fitting at all still moves on by one character, so the pages end.
                fitted = Math.Max(fitted, 1)
                e.Graphics.DrawString(text.Substring(0, Math.Min(fitted, text.Length)), Font, Brushes.Black, e.MarginBounds, format)
            End Using
            Return If(fitted >= text.Length, charTo, charFrom + fitted)
        End Function
    End Class

End Namespace
