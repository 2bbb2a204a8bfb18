Imports iTextSharp.text.pdf

Namespace library
    ''' <summary>
    ''' Writes a rich text box to a PDF file through iTextSharp.
    ''' </summary>
    Public Class toPDF

        ' The machine's fonts are looked up once, not for every file that Save All writes.
        Shared Sub New()
            iTextSharp.text.FontFactory.RegisterDirectories()
        End Sub

        ''' <summary>
        ''' Writes the box's lines to fileName on pages of pageWidth by pageHeight inches, inside the
        ''' four margins in inches, in the box's font where the machine has it and a built-in Courier
        ''' where it does not. A title or author that is not empty goes into the file's properties.
        ''' </summary>
        Public Sub toPDF(ByVal box As RichTextBox, ByVal leftMargin As Single, ByVal rightMargin As Single, ByVal topMargin As Single, ByVal bottomMargin As Single, ByVal pageWidth As Single, ByVal pageHeight As Single, ByVal title As String, ByVal author As String, ByVal fileName As String)
            Dim document As New iTextSharp.text.Document(New iTextSharp.text.Rectangle(pageWidth * 72, pageHeight * 72), leftMargin * 72, rightMargin * 72, topMargin * 72, bottomMargin * 72)
            Using stream As New IO.FileStream(fileName, IO.FileMode.Create)
                Dim writer As PdfWriter = PdfWriter.GetInstance(document, stream)
                If title <> "" Then document.AddTitle(title)
                If author <> "" Then document.AddAuthor(author)
                Dim font As BaseFont = If(iTextSharp.text.FontFactory.IsRegistered(box.Font.Name), iTextSharp.text.FontFactory.GetFont(box.Font.Name, BaseFont.CP1252, BaseFont.EMBEDDED).BaseFont, BaseFont.CreateFont(BaseFont.COURIER, BaseFont.CP1252, False))
                document.Open()
                Dim first As Boolean = True
                For Each page In pages(box, (pageHeight - topMargin - bottomMargin) * 72)
                    If Not first Then document.NewPage()
                    first = False
                    writer.PageEmpty = False
                    Dim y As Single = (pageHeight - topMargin) * 72
                    For Each line In page
                        y -= line.Value.SizeInPoints
                        If line.Key.Trim() <> "" Then
                            ' The text stands on its baseline, the font's descent above the line's foot.
                            writer.DirectContent.BeginText()
                            writer.DirectContent.SetFontAndSize(font, line.Value.SizeInPoints)
                            writer.DirectContent.SetTextMatrix(leftMargin * 72, y - font.GetFontDescriptor(BaseFont.DESCENT, line.Value.SizeInPoints))
                            writer.DirectContent.ShowText(line.Key)
                            writer.DirectContent.EndText()
                        End If
                    Next
                Next
                document.Close()
            End Using
        End Sub

        ''' <summary>
        ''' Lays the box's lines out on pages pageHeight points tall, each line with its text and
        ''' font. A line is as tall as its font size; a line that no longer fits starts a new page,
        ''' and a blank one that no longer fits just ends the page. A form feed starts a new page.
        ''' </summary>
        Friend Shared Function pages(ByVal box As RichTextBox, ByVal pageHeight As Single) As List(Of List(Of KeyValuePair(Of String, Font)))
            Dim result As New List(Of List(Of KeyValuePair(Of String, Font)))
            Dim page As New List(Of KeyValuePair(Of String, Font))
            Dim used As Single = 0
            Dim start As Integer = 0
            For Each line As String In box.Text.Split(vbLf)
                Dim pieces() As String = line.Split(vbFormFeed)
                For p As Integer = 0 To pieces.Length - 1
                    If p > 0 Then
                        result.Add(page)
                        page = New List(Of KeyValuePair(Of String, Font))
                        used = 0
                    End If
                    If start >= box.TextLength Then Exit For
                    ' A line takes the font of its first character, or of its line break when it is
                    ' blank.
                    box.Select(start, 1)
                    Dim font As Font = If(box.SelectionFont, box.Font)
                    start += pieces(p).Length + 1
                    ' The empty stretch before a form feed is no line.
                    If pieces(p) = "" And p < pieces.Length - 1 Then Continue For
                    If used + font.SizeInPoints > pageHeight And used > 0 Then
                        result.Add(page)
                        page = New List(Of KeyValuePair(Of String, Font))
                        used = 0
                        If pieces(p).Trim() = "" Then Continue For
                    End If
                    page.Add(New KeyValuePair(Of String, Font)(pieces(p), font))
                    used += font.SizeInPoints
                Next
            Next
            If page.Count > 0 Then result.Add(page)
            box.Select(0, 0)
            Return result
        End Function
    End Class
End Namespace
