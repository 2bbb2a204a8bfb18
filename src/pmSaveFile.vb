''' <summary>
''' Saves worksheet pages as PDF files through a save dialog, either the page being previewed or
''' every form. For each page it renders that form into the preview boxes with
''' pmCreateForm.createWorksheet, appends the answer text to the question box and passes that box to
''' library.toPDF. Afterwards it renders the page the user was viewing again.
''' </summary>
Module pmSaveFile
    Private saveFile As New SaveFileDialog
    Private pdfClass As New library.toPDF
    Private wsName As String
    Private tempName As String

    Sub save(ByVal saveType As Integer) 'savetype = 1 (save current page only) savetype = 2 (save all pages)
        If fHeader.title.Text <> "" Then wsName = fHeader.title.Text

        With fPreview
            saveFile.Filter = "Print Document File (*.pdf)|*.pdf|File (*)|*|All Files (*.*)|*.*"
            saveFile.InitialDirectory = Environ("userprofile") & "\Desktop"
            ' This is the first page of the downward loop. For saveType 1 the start and end are
            ' both pageNum.Value, giving one pass; for saveType 2 with a maximum of 3, pages 3, 2
            ' and 1 are saved.
            Dim pages As Integer = IIf(saveType = 1, .pageNum.Value, .pageNum.Maximum)

            ' If the dialog is cancelled, nothing is written, but the preview is still rendered
            ' again below.
            If saveFile.ShowDialog = Windows.Forms.DialogResult.OK And saveFile.FileName <> "" Then
                If Not System.IO.File.Exists(saveFile.FileName & ".pdf") Then
                    For pageSave = pages To IIf(saveType = 1, .pageNum.Value, 1) Step -1
                        .saveAllButton.Enabled = False
                        .saveOneOnly.Enabled = False
                        .Cursor = Cursors.WaitCursor
                        tempName = saveFile.FileName
                        .questionPreview.Clear()
                        .answerPreview.Clear()
                        ' pageSave is 1-based and form indexes are 0-based.
                        pmCreateForm.createWorksheet(pageSave - 1)
                        ' The answers follow the questions, so one file holds both.
                        .questionPreview.AppendText(.answerPreview.Text)
                        ' Drops the ".pdf" of a name picked under the first filter, so a page
                        ' number can go before the extension. Example: "ws.pdf" on page 3 becomes
                        ' "ws 3.pdf". A name typed under another filter has no ".pdf" to drop.
                        tempName = LTrim(If(tempName.EndsWith(".pdf", StringComparison.OrdinalIgnoreCase), saveFile.FileName.Remove(Len(tempName) - 4, 4), tempName))
                        If saveType = 1 Then
                            wsName = tempName & ".pdf"
                        Else
                            ' Saving all pages adds the page number, which gives "ws 3.pdf", "ws
                            ' 2.pdf" and "ws 1.pdf".
                            wsName = tempName & " " & pageSave & ".pdf"
                        End If
                        pdfClass.toPDF(.questionPreview, 0.5, 0.5, 0.5, 0.5, 8.5, 11, "", "", wsName)
                        ' Save-all is re-enabled only when the form count selection is past its
                        ' first entry.
                        .saveAllButton.Enabled = IIf(.numForms.SelectedIndex > 0, True, False)
                        .saveOneOnly.Enabled = True
                    Next
                End If
            End If

            ' The loop leaves the last saved page in the boxes, so the page shown by pageNum is
            ' rendered again; generateForms stays disabled during that render.
            .questionPreview.Clear()
            .answerPreview.Clear()
            .generateForms.Enabled = False
            pmCreateForm.createWorksheet(.pageNum.Value - 1)
            .generateForms.Enabled = True
            .Cursor = Cursors.Default
        End With

        ' Cleared so the next call begins with only the title check setting it.
        wsName = ""

    End Sub
End Module
