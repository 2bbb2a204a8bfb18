Imports System.Drawing.Printing
Imports LinearEquations

''' <summary>
''' Save Only and Save All through their save dialog, Print as far as a test goes without its
''' dialog, and the paging that they share.
''' </summary>
Public Class OutputTests

    ''' <summary>
    ''' Generates count forms of 20 multiple-choice questions, two pages each.
    ''' </summary>
    Private Function forms(ByVal count As Integer) As fPreview
        Dim form = start()
        form.level2.Checked = True
        form.quesType4.Value = 20
        form.numForms.SelectedIndex = count - 1
        form.generateForms.PerformClick()
        form.preview.PerformClick()
        Return form
    End Function

    ''' <summary>
    ''' Checks that the pages hold form number's questions, then its key on a page of its own.
    ''' </summary>
    Private Sub holdsForm(ByVal pages() As String, ByVal number As Integer)
        Assert.Equal(3, pages.Length)
        For k = 0 To 19
            Assert.Contains(String.Format(" {0}. {1} ", k + 1, pmMultiForm.wsQues(number)(k)), squeeze(" " & pages(0) & pages(1) & " "))
            Assert.Contains(String.Format(" {0}. {1} ", k + 1, pmMultiForm.wsLetter(number)(k)), squeeze(" " & pages(2) & " "))
        Next
    End Sub

    ''' <summary>
    ''' Answers the next save dialog with the file name, as a user types it and presses Save.
    ''' </summary>
    Private Sub saveAs(ByVal fileName As String)
        IO.File.Delete(fileName & ".pdf")
        Dim answer As New Timer With {.Interval = 200}
        AddHandler answer.Tick, Sub()
                                    For Each dialog As Form In Application.OpenForms
                                        If dialog.Text = "Save As" Then
                                            answer.Stop()
                                            dialog.Controls.OfType(Of ComboBox).First(Function(box) box.DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
                                            dialog.Controls.OfType(Of Button).First(Function(button) button.Text = "Save").PerformClick()
                                            Exit For
                                        End If
                                    Next
                                End Sub
        answer.Start()
    End Sub

    Private Function pagesOf(ByVal fileName As String) As String()
        Return pdfText(fileName).TrimEnd(vbFormFeed).Split(vbFormFeed)
    End Function

    <Fact>
    Public Sub save_only_writes_the_form_shown_then_its_key()
        Dim form = forms(3)
        form.pageNum.Value = 2
        Dim name = IO.Path.Combine(IO.Path.GetTempPath(), "ws")
        saveAs(name)
        form.saveOneOnly.PerformClick()
        holdsForm(pagesOf(name & ".pdf"), 1)
    End Sub

    <Fact>
    Public Sub save_all_writes_each_form_to_its_numbered_file()
        Dim form = forms(2)
        ' Save Only leaves Save All on while there is more than one form.
        saveAs(IO.Path.Combine(IO.Path.GetTempPath(), "one"))
        form.saveOneOnly.PerformClick()
        Assert.True(form.saveAllButton.Enabled)
        Dim name = IO.Path.Combine(IO.Path.GetTempPath(), "all")
        saveAs(name)
        form.saveAllButton.PerformClick()
        For page = 1 To 2
            holdsForm(pagesOf(name & " " & page & ".pdf"), page - 1)
        Next
    End Sub

    <Fact>
    Public Sub print_sends_the_form_shown_and_its_key_to_the_printer()
        Dim form = forms(3)
        Dim folder = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim before = If(IO.Directory.Exists(folder), IO.Directory.GetFiles(folder), New String() {})
        ' As printFile_Click does once its dialog has named the printer.
        form.questionPreview.Clear()
        form.answerPreview.Clear()
        pmCreateForm.createWorksheet(form.pageNum.Value - 1)
        form.questionPreview.AppendText(form.answerPreview.Text)
        Dim page As New PrintDocument
        page.PrinterSettings.PrinterName = "PDF"
        page.DefaultPageSettings.Margins = New Margins(50, 50, 50, 50)
        Dim printRTB As New library.printRTB
        printRTB.Font = form.questionPreview.Font
        printRTB.Rtf = form.questionPreview.Rtf
        printRTB.PrintRichTextContents(page)
        Dim printed As String = Nothing
        For wait = 1 To 60
            Threading.Thread.Sleep(500)
            If IO.Directory.Exists(folder) Then printed = IO.Directory.GetFiles(folder).Except(before).FirstOrDefault()
            If printed IsNot Nothing AndAlso pdfText(printed).Contains(" 1. ") Then Exit For
        Next
        Assert.NotNull(printed)
        holdsForm(pagesOf(printed), 0)
    End Sub

    <Fact>
    Public Sub pages_break_where_a_line_no_longer_fits_or_at_a_form_feed()
        Dim box As New RichTextBox
        box.Font = New Font("Courier New", 12)
        For n = 1 To 59
            box.AppendText("a" & vbLf)
        Next
        box.AppendText(vbLf)
        box.Select(box.TextLength - 1, 1)
        box.SelectionFont = New Font(box.Font.FontFamily, 30)
        box.Select(box.TextLength, 0)
        box.SelectionFont = box.Font
        box.AppendText("b" & vbLf & "big" & vbLf & "c" & vbFormFeed & "d")
        box.Select(box.Text.IndexOf("big"), 4)
        box.SelectionFont = New Font(box.Font.FontFamily, 709)
        Dim pages = library.toPDF.pages(box, 720)
        ' 59 lines fill 708 points; the 30-point blank line that does not fit ends the page and
        ' is gone, the 709-point line fits neither under "b" nor above "c", and the form feed
        ' breaks "c" from "d".
        Assert.Equal(New String() {String.Join("", Enumerable.Repeat("a", 59)), "b", "big", "c", "d"}, pages.Select(Function(p) String.Join("", p.Select(Function(line) line.Key))).ToArray())
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "pages.pdf")
        Call New library.toPDF().toPDF(box, 0.5, 0.5, 0.5, 0.5, 8.5, 11, "", "", file)
        Assert.Equal(5, pagesOf(file).Length)
    End Sub
End Class
