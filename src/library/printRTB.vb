Imports System.Drawing.Printing

Namespace library
    ''' <summary>
    ''' A rich text box that prints its own content, paged as toPDF pages it.
    ''' </summary>
    Public Class printRTB
        Inherits RichTextBox

        Private pagesLeft As List(Of List(Of KeyValuePair(Of String, Font)))

        ''' <summary>
        ''' Prints the content through page, page after page inside its margins.
        ''' </summary>
        Public Sub PrintRichTextContents(ByVal page As PrintDocument)
            ' Margins are in hundredths of an inch and line heights in points.
            With page.DefaultPageSettings
                pagesLeft = toPDF.pages(Me, (.Bounds.Height - .Margins.Top - .Margins.Bottom) * 72 / 100)
            End With
            AddHandler page.PrintPage, AddressOf printPage
            Try
                page.Print()
            Finally
                RemoveHandler page.PrintPage, AddressOf printPage
            End Try
        End Sub

        Private Sub printPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
            Dim y As Single = e.MarginBounds.Top
            If pagesLeft.Count > 0 Then
                For Each line In pagesLeft(0)
                    If line.Key.Trim() <> "" Then e.Graphics.DrawString(line.Key, line.Value, Brushes.Black, e.MarginBounds.Left, y)
                    y += line.Value.SizeInPoints * 100 / 72
                Next
                pagesLeft.RemoveAt(0)
            End If
            e.HasMorePages = pagesLeft.Count > 0
        End Sub
    End Class
End Namespace
