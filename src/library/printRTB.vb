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
            ' The paper and its margins are in hundredths of an inch and line heights in points.
            With page.DefaultPageSettings
                pagesLeft = toPDF.pages(Me, (.PaperSize.Height - .Margins.Top - .Margins.Bottom) * 72 / 100)
            End With
            AddHandler page.PrintPage, AddressOf printPage
            Try
                page.Print()
            Finally
                RemoveHandler page.PrintPage, AddressOf printPage
            End Try
        End Sub

        Private Sub printPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
            ' The page is drawn in points, and a font in world units is as many points tall as its
            ' size, whatever resolution the printer's graphics report.
            e.Graphics.PageUnit = GraphicsUnit.Point
            Dim y As Single = e.PageSettings.Margins.Top * 72 / 100
            If pagesLeft.Count > 0 Then
                For Each line In pagesLeft(0)
                    If line.Key.Trim() <> "" Then e.Graphics.DrawString(line.Key, New Font(line.Value.FontFamily, line.Value.SizeInPoints, line.Value.Style, GraphicsUnit.World), Brushes.Black, e.PageSettings.Margins.Left * 72 / 100, y)
                    y += line.Value.SizeInPoints
                Next
                pagesLeft.RemoveAt(0)
            End If
            e.HasMorePages = pagesLeft.Count > 0
        End Sub
    End Class
End Namespace
