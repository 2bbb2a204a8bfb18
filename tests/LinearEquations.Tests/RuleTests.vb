Imports LinearEquations

''' <summary>
''' The rules that the jobs rest on: the counts, the answers, the letters and the layout.
''' </summary>
Public Class RuleTests

    <Fact>
    Public Sub counts_cascade_and_the_total_is_capped_at_99()
        Dim form = start()
        form.level3.Checked = True
        form.quesType5.Value = 6
        form.noSolutionCount.Value = 2
        form.infinityCount.Value = 1
        Assert.Equal(3D, form.uniqueCount.Value)
        form.fractions.Checked = True
        form.fractionCount.Value = 2
        Assert.Equal(1D, form.wholeNumbersCount.Value)
        form.oneStep.Checked = True
        form.twoStep.Checked = True
        form.level1.Checked = True
        form.quesType1.Value = 25
        form.quesType2.Value = 25
        form.quesType3.Value = 25
        form.quesType5.Value = 25
        Assert.Equal("99", form.total.Text)
        Assert.Contains("maximum number of questions is 99", form.warnings.Text)
        Assert.False(form.level2.Enabled)
        ' A count typed past the cap in one step is stepped back to 99 as well.
        form.quesType5.Value = 20
        form.level2.Checked = True
        form.quesType4.Value = 25
        Assert.Equal("99", form.total.Text)
        Assert.Equal(99D, form.uniqueCount.Value + form.noSolutionCount.Value + form.infinityCount.Value)
        For Each check As CheckBox In form.questionTypes.Controls
            check.Checked = False
        Next
        Assert.False(form.unique.Checked Or form.noSolution.Checked Or form.infinity.Checked)
    End Sub

    ''' <summary>
    ''' Checks that the solution counts make up the total, the answer counts the unique count, and
    ''' that no-solution and infinity are left without questions once level 3 is off.
    ''' </summary>
    Private Sub inStep(ByVal form As fPreview)
        Assert.Equal(CDec(Val(form.total.Text)), form.uniqueCount.Value + form.noSolutionCount.Value + form.infinityCount.Value)
        Assert.Equal(form.uniqueCount.Value, form.wholeNumbersCount.Value + form.fractionCount.Value)
        If Not form.level3.Checked Then Assert.Equal(0D, form.noSolutionCount.Value + form.infinityCount.Value)
    End Sub

    <Fact>
    Public Sub counts_stay_in_range_and_in_step_when_a_type_is_unchecked_or_cleared()
        ' Fraction answers chosen for x + a = b alone, which is then unchecked.
        Dim form = start()
        form.oneStep.Checked = True
        form.fractions.Checked = True
        form.oneStep.Checked = False
        inStep(form)
        ' Level 3 unchecked while it holds the no-solution and infinity questions.
        form = start()
        form.twoStep.Checked = True
        form.level3.Checked = True
        form.quesType5.Value = 3
        form.noSolutionCount.Value = 1
        form.infinityCount.Value = 1
        form.level3.Checked = False
        inStep(form)
        ' x + a = b checked while fraction answers stand alone with no unique questions.
        form = start()
        form.level3.Checked = True
        form.level2.Checked = True
        form.infinityCount.Value = 1
        form.unique.Checked = False
        form.fractions.Checked = True
        form.oneStep.Checked = True
        inStep(form)
        ' Clear, with more x + a = b questions than are left unique along the way.
        form = start()
        form.level3.Checked = True
        form.oneStep.Checked = True
        form.quesType1.Value = 5
        form.quesType5.Value = 6
        form.noSolutionCount.Value = 1
        form.infinityCount.Value = 1
        form.fractions.Checked = True
        form.fractionCount.Value = 2
        form.clear.PerformClick()
        inStep(form)
        ' Every count set to 25, which the cap holds at 99, then a type unchecked.
        form = start()
        For Each check As CheckBox In form.questionTypes.Controls
            check.Checked = True
        Next
        form.quesType1.Value = 25
        form.quesType2.Value = 25
        form.quesType3.Value = 25
        form.quesType4.Value = 25
        form.quesType5.Value = 25
        form.level2.Checked = False
        inStep(form)
    End Sub

    ''' <summary>
    ''' The value of one side of an equation, with its variable standing for value.
    ''' </summary>
    Private Function evaluate(ByVal side As String, ByVal variable As String, ByVal value As String) As Double
        Dim expression = Text.RegularExpressions.Regex.Replace(side, "(\d)(\(|" & variable & ")", "$1*$2").Replace(variable, "(" & value & ")")
        expression = Text.RegularExpressions.Regex.Replace(expression, "(\d+)", "$1.0")
        Return CDbl(New Data.DataTable().Compute(expression, ""))
    End Function

    <Fact>
    Public Sub every_answer_solves_its_equation()
        Dim form = start()
        form.openEnded.Checked = True
        form.parenthesis.CheckState = CheckState.Checked
        form.randomVar.CheckState = CheckState.Checked
        form.oneStep.Checked = True
        form.twoStep.Checked = True
        form.level1.Checked = True
        form.level2.Checked = True
        form.level3.Checked = True
        form.quesType2.Value = 5
        form.quesType3.Value = 5
        form.quesType4.Value = 5
        form.quesType5.Value = 9
        form.noSolutionCount.Value = 2
        form.infinityCount.Value = 2
        form.fractions.Checked = True
        form.fractionCount.Value = 16
        form.maxAnswer.Value = 20
        form.generateForms.PerformClick()
        Dim kinds As New HashSet(Of String)
        For c = 0 To pmQuesType.totalQuestions - 1
            Dim sides = pmQuesType.question(c).Split("="c)
            Dim v = pmQuesType.variable(c)
            Dim answer = pmQuesType.answer(c)
            Dim f = Function(x As String) evaluate(sides(0), v, x) - evaluate(sides(1), v, x)
            If answer = "No solution" Then
                kinds.Add(answer)
                Assert.Equal(f("0"), f("1"), 9)
                Assert.NotEqual(0, f("0"), 9)
            ElseIf answer = "All real numbers" Then
                kinds.Add(answer)
                Assert.Equal(0, f("0"), 9)
                Assert.Equal(0, f("1"), 9)
            Else
                Assert.StartsWith(v & " = ", answer)
                Dim value = answer.Substring(v.Length + 3)
                kinds.Add(If(value.Contains("/"), "fraction", "integer"))
                ' A fraction such as 1/3 has no exact decimal.
                If value.Contains("/") AndAlso 1000000 Mod CInt(value.Split("/"c)(1)) <> 0 Then kinds.Add("repeating")
                Assert.Equal(0, f(value), 9)
            End If
        Next
        Assert.Equal(5, kinds.Count)
    End Sub

    <Fact>
    Public Sub shuffled_answer_letters_point_at_the_right_choice()
        Dim form = start()
        form.level2.Checked = True
        form.quesType4.Value = 12
        form.numForms.SelectedIndex = 3
        form.generateForms.PerformClick()
        For f = 0 To 3
            For q = 0 To 11
                Dim choices = pmMultiForm.wsAnswerPos(f)(q)
                Assert.Equal(pmMultiForm.wsAns(f)(q), choices("ABCD".IndexOf(pmMultiForm.wsLetter(f)(q))))
                Assert.Equal(4, choices.Distinct().Count())
            Next
        Next
    End Sub

    <Fact>
    Public Sub pages_and_columns_follow_the_problems_per_page()
        Dim form = start()
        form.openEnded.Checked = True
        form.oneStep.Checked = True
        form.quesType1.Value = 25
        form.problemsPerPage.Value = 10
        form.verticalNumbering.Checked = True
        form.generateForms.PerformClick()
        ' 25 problems, rounded up to 26, at 10 a page.
        Assert.Equal("3", form.totalPagez.Text)
        Assert.Equal(2, form.questionPreview.Text.Split(vbLf).Count(Function(line) line.StartsWith("-----")))
        ' Vertical numbering runs down the left column of a page, then the right.
        Dim rows = form.questionPreview.Text.Split(vbLf)
        Assert.Contains(rows, Function(line) line.StartsWith(" 1. ") And line.Contains(" 6. "))
        Assert.Contains(rows, Function(line) line.StartsWith("21. ") And line.Contains("24. "))

        ' With a title at the most problems a page, the first page of multiple choice holds two fewer.
        form.multChoice.Checked = True
        form.quesType1.Value = 13
        form.generateForms.PerformClick()
        Assert.Equal("1", form.totalPagez.Text)
        LinearEquations.My.MyProject.Forms.fHeader.title.Text = "Quiz"
        form.generateForms.PerformClick()
        Assert.Equal("2", form.totalPagez.Text)
        ' As if the pool had drawn a question longer than its column.
        Dim longQuestion = "-11(-12x + 12) - 16x = -10 + 11x - 17x"
        pmMultiForm.wsQues(0)(0) = longQuestion
        form.questionPreview.Clear()
        pmCreateForm.createWorksheet(0)
        Assert.Contains(" 1. " & longQuestion & " ", form.questionPreview.Text)
    End Sub

    <Fact>
    Public Sub repeated_questions_are_blue_wherever_a_form_puts_them()
        Dim form = start()
        form.oneStep.Checked = True
        form.quesType1.Value = 6
        form.numForms.SelectedIndex = 1
        form.generateForms.PerformClick()
        ' As if the pool had drawn its first question again in fourth place.
        Dim repeated = pmQuesType.question(0)
        For Each questions In pmMultiForm.wsQues
            For k = 0 To 5
                If questions(k) = pmQuesType.question(3) Then questions(k) = repeated
            Next
        Next
        pmQuesType.question(3) = repeated
        pmQuesType.questRepeat.AddRange(New String() {" 1. ", " 4. "})
        form.preview.PerformClick()
        form.pageNum.Value = 2
        For k = 0 To 5
            Dim label = String.Format("{0,2}. ", k + 1)
            form.questionPreview.Select(form.questionPreview.Text.IndexOf(label) + 4, 1)
            Assert.Equal(pmMultiForm.wsQues(1)(k) = repeated, form.questionPreview.SelectionColor.ToArgb() = Color.Blue.ToArgb())
        Next
    End Sub
End Class
