Public Class Scratch
    <Fact>
    Public Sub probe()
        Dim f = Global.LinearEquations.My.MyProject.Forms.fPreview
        f.Show()
        f.oneStep.Checked = True
        f.quesType1.Value = 25
        f.numForms.SelectedIndex = 2
        Dim log As New Text.StringBuilder
        f.generateForms.PerformClick()
        f.preview.PerformClick()
        f.pageNum.Value = 2
        f.preview.PerformClick()
        f.generateForms.PerformClick()
        log.AppendLine("pages=" & f.totalPagez.Text & " warn=" & f.warnings.Text & " count of ' 1. '=" & (f.questionPreview.Text.Split(New String() {" 1. "}, StringSplitOptions.None).Length - 1))
        Global.LinearEquations.pmCreateForm.createWorksheet(0)
        f.saveOneOnly.Enabled = False
        f.questionPreview.Clear() : f.answerPreview.Clear()
        Global.LinearEquations.pmCreateForm.createWorksheet(0)
        f.questionPreview.AppendText(f.answerPreview.Text)
        Dim p As New Global.LinearEquations.library.toPDF
        p.toPDF(f.questionPreview, 0.5, 0.5, 0.5, 0.5, 8.5, 11, "", "", "/tmp/ws.pdf")
        For Each pg In Global.LinearEquations.library.toPDF.pages(f.questionPreview, 720)
            log.AppendLine("--page " & pg.Count)
            For Each l In pg
                log.AppendLine(l.Value.SizeInPoints & "|" & l.Key)
            Next
        Next
        IO.File.WriteAllText("/tmp/probe.txt", log.ToString)
    End Sub
End Class
