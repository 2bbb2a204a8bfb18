Imports LinearEquations

''' <summary>
''' One test a job the program offers, driving the forms as a user does.
''' </summary>
Public Class JobTests

    <Fact>
    Public Sub start_opens_the_main_window_with_the_saved_options()
        ' start() resets the saved settings to their defaults and leaves a main window open, which
        ' is disposed at once, so the two settings set next are the only ones changed before a
        ' window is built from them.
        start().Dispose()
        LinearEquations.My.MySettings.Default.keepCoeffValue = 9
        LinearEquations.My.MySettings.Default.keepParenthesis = CheckState.Checked
        ' The main form is built as the program's start builds it; OnCreateMainForm and MainForm
        ' are not public on MyApplication, so they are reached by reflection with instance and
        ' non-public binding flags.
        Dim app As New LinearEquations.My.MyApplication
        Dim hidden = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        GetType(LinearEquations.My.MyApplication).GetMethod("OnCreateMainForm", hidden).Invoke(app, Nothing)
        Dim form As fPreview = GetType(LinearEquations.My.MyApplication).GetProperty("MainForm", hidden).GetValue(app)
        Assert.Equal("Linear Equation Creator", form.Text)
        ' A NumericUpDown value is a Decimal, hence 9D, and the window must have read
        ' keepCoeffValue and keepParenthesis as it was created.
        Assert.Equal(9D, form.maxCoeff.Value)
        Assert.True(form.parenthesis.Checked)
    End Sub

    <Fact>
    Public Sub question_counts_keep_the_total_and_the_solution_counts_in_step()
        Dim form = start()
        form.oneStep.Checked = True
        form.level3.Checked = True
        form.quesType5.Value = 4
        Assert.Equal("5", form.total.Text)
        Assert.True(form.unique.Checked And form.noSolution.Checked And form.infinity.Checked)
        ' The total of 5 is split over the solution kinds, so one no-solution question leaves 5 -
        ' 1 = 4 unique ones, and all 4 have whole-number answers.
        form.noSolutionCount.Value = 1
        Assert.Equal(4D, form.uniqueCount.Value)
        Assert.Equal(4D, form.wholeNumbersCount.Value)
    End Sub

    <Fact>
    Public Sub generate_shows_form_1_in_two_columns_with_its_key()
        Dim form = start()
        form.oneStep.Checked = True
        form.level3.Checked = True
        form.quesType1.Value = 5
        form.quesType5.Value = 5
        form.generateForms.PerformClick()
        Dim lines = form.questionPreview.Text.Split(vbLf)
        ' Ten questions sit two to a row, each row starting with an odd number and holding the
        ' next even one; {0,2} right-aligns numbers to two places, as in " 1. " and "10. ", and
        ' the key gives each question's letter.
        For k = 0 To 9 Step 2
            Assert.Contains(lines, Function(line) line.StartsWith(String.Format("{0,2}. {1}", k + 1, pmMultiForm.wsQues(0)(k))) And line.Contains(String.Format("{0,2}. {1}", k + 2, pmMultiForm.wsQues(0)(k + 1))))
            Assert.Contains(String.Format("{0,2}. {1}", k + 1, pmMultiForm.wsLetter(0)(k)), form.answerPreview.Text)
        Next
        Assert.Equal("1", form.totalPagez.Text)
        ' The user view holds the same text apart from trailing white space, and its text is drawn
        ' at 7.5 points, checked at its second character.
        Assert.Equal(form.questionPreview.Text.TrimEnd(), form.userViewQuestions.Text.TrimEnd())
        form.userViewQuestions.Select(1, 1)
        Assert.Equal(7.5F, form.userViewQuestions.SelectionFont.SizeInPoints)
    End Sub

    <Fact>
    Public Sub free_response_with_separator_and_another_variable()
        Dim form = start()
        form.openEnded.Checked = True
        form.separator.Checked = True
        form.var.Value = 2
        ' Setting Value does not raise the scroll bar's Scroll event, so the non-public var_Scroll
        ' handler is invoked directly with the new value 2, as a click on the bar would.
        Dim scroll = GetType(fPreview).GetMethod("var_Scroll", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        scroll.Invoke(form, New Object() {form.var, New ScrollEventArgs(ScrollEventType.SmallDecrement, 2)})
        form.twoStep.Checked = True
        form.quesType2.Value = 4
        form.generateForms.PerformClick()
        ' Free response has writing blanks and no lettered choices, and with the other variable
        ' every question and the first answer use y.
        Assert.DoesNotContain("[A]", form.questionPreview.Text)
        Assert.Contains("______", form.questionPreview.Text)
        Assert.All(pmMultiForm.wsQues(0), Sub(q) Assert.Contains("y", q))
        Assert.Contains(" 1. " & pmMultiForm.wsAns(0)(0), form.answerPreview.Text)
        Assert.StartsWith("y = ", pmMultiForm.wsAns(0)(0))
    End Sub

    <Fact>
    Public Sub several_forms_each_shown_with_its_own_key()
        Dim form = start()
        form.twoStep.Checked = True
        form.quesType2.Value = 6
        ' Index 2 picks three forms, as the forms helper in OutputTests sets the index to the
        ' count less one; both toggles are on by default.
        form.numForms.SelectedIndex = 2
        Assert.True(form.toggleQuestions.Checked And form.toggleAnswers.Checked)
        form.generateForms.PerformClick()
        form.preview.PerformClick()
        Assert.Equal("Back", form.preview.Text)
        Assert.True(form.panelPreview.Visible)
        ' The page selector and the large-preview button must lie inside the window once the
        ' preview panel shows.
        Assert.True(form.pageNum.Right <= form.ClientSize.Width And form.largePreview.Right <= form.ClientSize.Width)
        ' Page 3 shows the third form, whose questions and letters are kept at index 2.
        form.pageNum.Value = 3
        For k = 0 To 5
            Assert.Contains(String.Format("{0,2}. {1}", k + 1, pmMultiForm.wsQues(2)(k)), form.userViewQuestions.Text)
            Assert.Contains(String.Format("{0,2}. {1}", k + 1, pmMultiForm.wsLetter(2)(k)), form.userViewAnswers.Text)
        Next
        form.preview.PerformClick()
        Assert.Equal("Preview", form.preview.Text)
        ' Generating again from form 3 shows the new form 1 alone.
        form.generateForms.PerformClick()
        Assert.Single(form.questionPreview.Text.Split(vbLf), Function(line) line.StartsWith(" 1. "))
        ' A single question is shown on each form too.
        form.quesType2.Value = 1
        form.generateForms.PerformClick()
        form.pageNum.Value = 2
        Assert.Contains(" 1. " & pmMultiForm.wsQues(1)(0), form.userViewQuestions.Text)
    End Sub

    <Fact>
    Public Sub large_preview_shows_the_form_and_its_key()
        Dim form = start()
        form.level1.Checked = True
        form.generateForms.PerformClick()
        form.preview.PerformClick()
        ' Opening the large preview copies both previews into fLargePreview, compared apart from
        ' trailing white space.
        form.largePreview.PerformClick()
        Assert.True(LinearEquations.My.MyProject.Forms.fLargePreview.Visible)
        Assert.Equal(form.questionPreview.Text.TrimEnd(), LinearEquations.My.MyProject.Forms.fLargePreview.largePreviewQuestions.Text.TrimEnd())
        Assert.Equal(form.answerPreview.Text.TrimEnd(), LinearEquations.My.MyProject.Forms.fLargePreview.largePreviewAnswers.Text.TrimEnd())
    End Sub

    <Fact>
    Public Sub header_entries_go_on_the_form_and_are_saved()
        Dim form = start()
        form.level2.Checked = True
        form.generateForms.PerformClick()
        form.createHeader.PerformClick()
        Dim header = LinearEquations.My.MyProject.Forms.fHeader
        header.title.Text = "Unit 3"
        header.instructions.Text = "Show your work."
        Assert.Equal("44", header.titleCount.Text)
        Assert.Equal("60", header.instructionCount.Text)
        header.newStandard.Text = "A.REI.3"
        header.addStandard.PerformClick()
        ' Picking a saved standard appends it to the title after a space.
        header.stateStandards.SelectedItem = "A.REI.3"
        Assert.Equal("Unit 3 A.REI.3", header.title.Text)
        header.DandP.Checked = True
        header.ok.PerformClick()
        ' The title and instructions go on the form with a blank line between them, and checking
        ' DandP puts the Date line first.
        Assert.Contains("Unit 3 A.REI.3" & vbLf & vbLf & "Show your work.", form.questionPreview.Text)
        Assert.StartsWith("Date:___/___/______", form.questionPreview.Text)
        ' Reload rereads the saved settings and drops changes not yet saved, so these asserts show
        ' that OK saved the title and the new standard.
        LinearEquations.My.MySettings.Default.Reload()
        Assert.Equal("Unit 3 A.REI.3", LinearEquations.My.MySettings.Default.keepTitle)
        Assert.Contains("A.REI.3", LinearEquations.My.MySettings.Default.comboBoxCollection.Cast(Of String))
        ' A standard longer than the title takes its place.
        form.createHeader.PerformClick()
        header.title.Text = "Linear equations, unit 3."
        header.newStandard.Text = "Equations and inequalities A.1"
        header.addStandard.PerformClick()
        header.stateStandards.SelectedItem = "Equations and inequalities A.1"
        Assert.Equal("Equations and inequalities A.1", header.title.Text)
    End Sub

    <Fact>
    Public Sub clear_empties_the_previews_and_resets_the_choices()
        Dim form = start()
        form.level1.Checked = True
        form.maxAnswer.Value = 12
        form.generateForms.PerformClick()
        ' Clear empties the previews and the user view, unchecks the level and returns maxAnswer
        ' from 12 to 5.
        form.clear.PerformClick()
        Assert.Equal("", form.questionPreview.Text & form.answerPreview.Text & form.userViewQuestions.Text)
        Assert.False(form.level1.Checked)
        Assert.Equal(5D, form.maxAnswer.Value)
    End Sub

    <Fact>
    Public Sub options_are_kept_between_runs_and_tips_switch_off()
        Dim form = start()
        form.maxConstant.Value = 14
        ' A click sets the check state, which the setting is bound to.
        form.hints.CheckState = CheckState.Checked
        ' Checking hints turns the tooltips off.
        Assert.False(form.ToolTip1.Active)
        form.Close()
        ' This 5 is never saved and Reload drops it, so the 14 seen in the new window must have
        ' been saved when the window closed.
        LinearEquations.My.MySettings.Default.keepConstValue = 5
        LinearEquations.My.MySettings.Default.Reload()
        With LinearEquations.My.MyProject.Forms
            ' Setting the My.Forms entry to Nothing makes the next read create a fresh window,
            ' which loads its options from the settings.
            .fPreview = Nothing
            Assert.Equal(14D, .fPreview.maxConstant.Value)
            Assert.True(.fPreview.hints.Checked)
        End With
    End Sub
End Class
