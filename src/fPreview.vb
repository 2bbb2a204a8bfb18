Imports System.Drawing.Printing

''' <summary>
''' This is the main settings form. Its handlers keep the counts consistent: total is the sum of
''' quesType1 to quesType5, unique plus no-solution plus infinity equals the total, and integer plus
''' fraction answers equals the unique count. Most handlers set values on other controls, which
''' raises those controls' handlers in turn, so a single change cascades through several of them.
''' </summary>
Public Class fPreview
    Dim lastNumber As Integer ' Contains the last number.  Used to determine even numbers for the problemsPerPage numericupdown box.

    ''' <summary>
    ''' Checking a question type gives it one question and makes sure One Solution is checked.
    ''' Unchecking it sets its count to 0. If no question types remain checked, every solution type
    ''' is unchecked.
    ''' </summary>
    Private Sub oneStep_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles oneStep.CheckedChanged
        If level3.Checked = False And level2.Checked = False And level1.Checked = False And twoStep.Checked = False And oneStep.Checked = False Then
            For Each check As CheckBox In solutionTypes.Controls ' When 'oneStep', 'twoStep', 'level1', level2', or 'level3 get checked/unchecked, uncheck any solution types that are checked.
                check.Checked = False
            Next
        End If
        ' Fractions alone may hold the unique count while integer answers are off. A new one-step
        ' question then needs integer answers turned back on, and the unique limit and count are
        ' raised by one to make room for it.
        If oneStep.Checked = True And wholeNumbers.Checked = False And fractions.Checked = True Then
            wholeNumbers.Checked = True
            uniqueCount.Maximum += 1
            uniqueCount.Value += 1
            quesType1.Enabled = True
            quesType1.Value = 1
        Else
            quesType1.Enabled = IIf(oneStep.Checked = True, True, False)
            quesType1.Minimum = IIf(oneStep.Checked = True, 1, 0)
            quesType1.Value = IIf(oneStep.Checked = True, 1, 0)
        End If
        If oneStep.Checked = True Then
            If unique.Enabled = False Then unique.Enabled = True
            If unique.Checked = False Then unique.Checked = True
        End If
    End Sub

    Private Sub twoStep_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles twoStep.CheckedChanged
        If level3.Checked = False And level2.Checked = False And level1.Checked = False And twoStep.Checked = False And oneStep.Checked = False Then
            For Each check As CheckBox In solutionTypes.Controls ' When 'oneStep', 'twoStep', 'level1', level2', or 'level3 get checked/unchecked, uncheck any solution types that are checked.
                check.Checked = False
            Next
        End If
        quesType2.Enabled = IIf(twoStep.Checked = True, True, False)
        quesType2.Minimum = IIf(twoStep.Checked = True, 1, 0)
        quesType2.Value = IIf(twoStep.Checked = True, 1, 0)
        If twoStep.Checked = True Then
            If unique.Enabled = False Then unique.Enabled = True
            If unique.Checked = False Then unique.Checked = True
        End If
    End Sub

    Private Sub level1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles level1.CheckedChanged
        If level3.Checked = False And level2.Checked = False And level1.Checked = False And twoStep.Checked = False And oneStep.Checked = False Then
            For Each check As CheckBox In solutionTypes.Controls ' When 'oneStep', 'twoStep', 'level1', level2', or 'level3 get checked/unchecked, uncheck any solution types that are checked.
                check.Checked = False
            Next
        End If
        quesType3.Enabled = IIf(level1.Checked = True, True, False)
        quesType3.Minimum = IIf(level1.Checked = True, 1, 0)
        quesType3.Value = IIf(level1.Checked = True, 1, 0)
        If level1.Checked = True Then
            If unique.Enabled = False Then unique.Enabled = True
            If unique.Checked = False Then unique.Checked = True
        End If
    End Sub

    Private Sub level2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles level2.CheckedChanged
        If level3.Checked = False And level2.Checked = False And level1.Checked = False And twoStep.Checked = False And oneStep.Checked = False Then
            For Each check As CheckBox In solutionTypes.Controls ' When 'oneStep', 'twoStep', 'level1', level2', or 'level3 get checked/unchecked, uncheck any solution types that are checked.
                check.Checked = False
            Next
        End If
        quesType4.Enabled = IIf(level2.Checked = True, True, False)
        quesType4.Minimum = IIf(level2.Checked = True, 1, 0)
        quesType4.Value = IIf(level2.Checked = True, 1, 0)
        If level2.Checked = True Then
            If unique.Enabled = False Then unique.Enabled = True
            If unique.Checked = False Then unique.Checked = True
        End If
    End Sub

    Private Sub level3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles level3.CheckedChanged
        ' No-solution and infinity equations come only from level 3, so these options follow the
        ' level 3 checkbox and are cleared along with it.
        answerTypes.Enabled = IIf(level3.Checked = True, True, False)
        If level3.Checked = False Then answerTypes.Checked = False
        If level3.Checked = False And level2.Checked = False And level1.Checked = False And twoStep.Checked = False And oneStep.Checked = False Then
            For Each check As CheckBox In solutionTypes.Controls ' When 'oneStep', 'twoStep', 'level1', level2', or 'level3 get checked/unchecked, uncheck any solution types that are checked.
                check.Checked = False
            Next
        End If
        quesType5.Enabled = IIf(level3.Checked = True, True, False)
        quesType5.Minimum = IIf(level3.Checked = True, 1, 0)
        quesType5.Value = IIf(level3.Checked = True, 1, 0)
        If level3.Checked = True Then
            If unique.Enabled = False Then unique.Enabled = True
            If unique.Checked = False Then unique.Checked = True
        End If
        ' Checking level 3 turns both of these on.
        noSolution.Enabled = IIf(level3.Checked = True, True, False)
        noSolution.Checked = IIf(level3.Checked = True, True, False)
        infinity.Enabled = IIf(level3.Checked = True, True, False)
        infinity.Checked = IIf(level3.Checked = True, True, False)
    End Sub

    Private Sub fPreview_close(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.FormClosing
        ' The bound controls write their settings as soon as their values change, because their
        ' bindings use OnPropertyChanged. This call therefore saves what the user last chose.
        My.Settings.Save() ' Saves all the default settings.
        My.Settings.keepAnswerValue = maxAnswer.Value
    End Sub

    Private Sub generateForms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles generateForms.Click
        ' Generate stays disabled until the worksheet is built and re-enabled at the end.
        generateForms.Enabled = False
        preview.Enabled = True
        ' pageNum picks which form is shown, from 1 up to the number of forms.
        pageNum.Maximum = Val(numForms.SelectedItem) ' Indicates how many forms will be previewed.
        questRepeat.Clear() ' Clears the entire contents of the arraylist questRepeat.
        questList.Clear()
        cbQuestype.Clear()
        cbQuestnum.Clear()
        clear.Enabled = True
        ' If the value was not already 1, this raises pageNum_ValueChanged, which rebuilds the
        ' preview for the old first form, so the previews are cleared after it.
        pageNum.Value = 1
        questionPreview.Clear()
        answerPreview.Clear()
        tempQuestList.Clear()
        ProgressBar1.Show()
        questionType() ' Calls the function questionType to generate the questions.
        If questRepeat.Count > 0 Then ' If there is a repeated question let the user know.
            colorText() ' Colors the duplicate questions blue.
            Dim plural As String = IIf(questRepeat.Count = 1, " question.", " questions.")
            warnings.Text = String.Format("You have {0} repeated" + plural, questRepeat.Count) + vbCrLf
        End If
        totalPagez.Text = totalPages
        ProgressBar1.Value = 0
        ProgressBar1.Hide()
        generateForms.Enabled = True
        ' This runs after colorText so the blue marking of repeated questions is carried into the
        ' small views.
        createView()
    End Sub

    Public Sub createView() ' Used to create the user friendly preview.
        userViewQuestions.Visible = False
        userViewAnswers.Visible = False
        ' The large preview receives the full-size text. Only the small views are shrunk below.
        fLargePreview.largePreviewQuestions.Rtf = questionPreview.Rtf
        fLargePreview.largePreviewAnswers.Rtf = answerPreview.Rtf
        ' Loops twice to first create the userViewQuestions richtextbox and then the user friendly answers. 
        For i As Integer = 0 To 1
            If i = 0 Then ' First time through create the questions version.
                userViewQuestions.Rtf = questionPreview.Rtf
                userViewQuestions.SelectAll()
            Else ' Second time through create the answers version.
                userViewAnswers.Rtf = answerPreview.Rtf
                userViewAnswers.SelectAll()
            End If
            Dim start As Integer = IIf(i = 0, userViewQuestions.SelectionStart, userViewAnswers.SelectionStart) ' Sets the selectionStart equal to either userViewQuestions or userViewAnswers depending on the instance count of i.
            ' The length is the text's own, as a hidden box's selection is empty under Mono.
            Dim length As Integer = IIf(i = 0, userViewQuestions.TextLength, userViewAnswers.TextLength) ' Sets the length to that of either userViewQuestions or userViewAnswers depending on the instance count of i.
            ' Fonts are changed one character at a time so that each character keeps its own face
            ' and style. SelectionFont comes back as Nothing for a selection holding mixed fonts,
            ' and such characters are left unchanged.
            For k As Integer = 0 To length - 1 Step 1 ' Loops through the entire selection.
                If i = 0 Then ' Resets the selectionStart and selectionLength in order to temporarily change the size of the font being accessed.
                    userViewQuestions.SelectionStart = start + k
                    userViewQuestions.SelectionLength = 1
                Else
                    userViewAnswers.SelectionStart = start + k
                    userViewAnswers.SelectionLength = 1
                End If
                ' If reads only the box in hand: an empty box's SelectionFont throws under Mono.
                Dim selectionFont As Font = If(i = 0, userViewQuestions.SelectionFont, userViewAnswers.SelectionFont)
                ' Changes the font size showing the questions and answers to be consistent.
                ' Under Mono the break of a blank line selects as nothing, and that line keeps its size.
                If selectionFont IsNot Nothing And IIf(i = 0, userViewQuestions.SelectionLength, userViewAnswers.SelectionLength) > 0 Then
                    If selectionFont.Size = 12 Then
                        If i = 0 Then
                            userViewQuestions.SelectionFont = New Font(selectionFont.Name, 7.5, selectionFont.Style)
                        Else
                            userViewAnswers.SelectionFont = New Font(selectionFont.Name, 7.5, selectionFont.Style)
                        End If
                    Else
                        ' Sizes other than 12 are scaled by 7/12 for questions and 7.5/12 for
                        ' answers. For example, 14 pt becomes about 8.17 pt in the questions view
                        ' and 8.75 pt in the answers view. A size of exactly 12 always becomes 7.5
                        ' in both views.
                        Dim fontSize As Decimal = (selectionFont.Size * IIf(i = 0, 7, 7.5)) / 12
                        If i = 0 Then
                            userViewQuestions.SelectionFont = New Font(selectionFont.Name, fontSize, selectionFont.Style)
                        Else
                            userViewAnswers.SelectionFont = New Font(selectionFont.Name, fontSize, selectionFont.Style)
                        End If
                    End If
                End If
            Next
        Next
        userViewQuestions.Select(0, 0) ' Removes the selection or highlight that is put on the first question.
        userViewQuestions.Visible = True
        userViewAnswers.Visible = True
    End Sub

    ''' <summary>
    ''' Colours the repeated questions of the form shown blue in questionPreview. questRepeat labels
    ''' them by their place in the pool, so each is found in the form by its text.
    ''' </summary>
    Private Sub colorText()
        Dim repeated As New ArrayList
        For Each poolLabel As String In questRepeat
            repeated.Add(question(Val(poolLabel) - 1))
        Next
        For k As Integer = 0 To totalQuestions - 1
            If repeated.Contains(wsQues(pageNum.Value - 1)(k)) Then
                Dim formLabel As String = IIf(k + 1 < 10, " ", "") & (k + 1) & ". "
                Dim start As Integer = questionPreview.Text.IndexOf(formLabel)
                If start >= 0 Then
                    questionPreview.Select(start, formLabel.Length + Len(wsQues(pageNum.Value - 1)(k)))
                    questionPreview.SelectionColor = Color.Blue
                End If
            End If
        Next
        questionPreview.Select(0, 0)
    End Sub

    Private Sub total_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles total.TextChanged
        generateForms.Enabled = IIf(Val(total.Text) > 0, True, False) ' Enables the generate forms button when the total number of questions is at least 1.
        printFile.Enabled = IIf(Val(total.Text) > 0 And Not questionPreview.Text = "", True, False) 'Enables the printFile button when the total number of problems is greater than 0 and the user has generated a worksheet.
        ' The limit never drops below 1, even when the total is 0.
        uniqueCount.Maximum = IIf(Val(total.Text) > 0, Val(total.Text), 1) ' Equals the maximum unique equations that can be generated.
        If Val(total.Text) > 0 And (twoStep.Checked = True Or level1.Checked = True Or level2.Checked = True Or level3.Checked = True) Then ' Enables or disables the answers of type fractions if questions are not a type with the possibility of having fractional answers.
            fractions.Enabled = True
        Else
            fractions.Enabled = False
            fractions.Checked = False
        End If
        If answerTypes.Checked = True And Val(total.Text) = 0 Then ' If the user goes back and removes all questions it disables the options contained within the answertypes box.
            answerTypes.Checked = False
            infinity.Checked = False
            noSolution.Checked = False
        End If
        If Val(total.Text) >= 99 Then ' Puts a restriction on the number of questions a user can create.
            ' Checked types stay enabled so the user can still turn them off and lower the total.
            For Each check As CheckBox In questionTypes.Controls ' Disables questionType panel once the maximum has been reached.
                check.Enabled = IIf(check.Checked, True, False)
            Next
            warnings.Text = ""
            warnings.Text += "The maximum number of questions is 99.  Try decreasing" & vbLf
            warnings.Text += " the number of one of the question types you currently have chosen." & vbLf
        Else
            For Each check As CheckBox In questionTypes.Controls ' Enables questionType panel when below the maximum.
                check.Enabled = True
            Next
            warnings.Text = ""
            warnings.Text += "Messages."
        End If
    End Sub

    Private Sub multChoice_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles multChoice.CheckedChanged
        ' Both maximums are even, which keeps the even stepping in problemsPerPage_ValueChanged
        ' within range. Lowering the maximum below the current value also lowers the value.
        problemsPerPage.Maximum = IIf(multChoice.Checked = True, 14, 30) ' The maximum number of problems that can be on a page is 30 for open ended and 14 for multiple choice.
        If multChoice.Checked = True And quesType5.Value > 0 Then ' Enables/disables answerType choices if quesType5 is greater than 0.
            answerTypes.Enabled = True
        Else
            answerTypes.Checked = False
            answerTypes.Enabled = False
        End If
        ' Several multiple-choice forms get both shuffles turned on, so the forms differ from one
        ' another.
        If Val(numForms.Text) > 1 And multChoice.Checked Then ' Checks to see if multiple forms are chosen.
            toggleAnswers.Enabled = True ' Enables the option to toggle the questions.
            toggleAnswers.Checked = True
            toggleQuestions.Checked = True
        End If
    End Sub

    Private Sub openEnded_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles openEnded.CheckedChanged
        problemsPerPage.Value = IIf(openEnded.Checked, 30, 14) ' The maximum number of problems that can be on a page is 30 for open ended and 14 for multiple choice.
        answerTypes.Enabled = False
        answerTypes.Checked = False
        toggleAnswers.Checked = False
        toggleAnswers.Enabled = False
    End Sub

    Private Sub saveOneOnly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles saveOneOnly.Click
        saveOneOnly.Enabled = False
        ' Nothing is saved until a worksheet has been generated.
        If Not questionPreview.Text = "" Then
            save(1)
        End If
        saveOneOnly.Enabled = True
    End Sub

    Private Sub saveAllButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles saveAllButton.Click
        saveAllButton.Enabled = False
        If Not questionPreview.Text = "" Then
            save(2)
        End If
        saveAllButton.Enabled = True
    End Sub

    Private Sub wholeNumbers_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles wholeNumbers.CheckedChanged
        ' Puts restrictions on the numericupdowns or checkboxes for the answer types.
        If wholeNumbers.Checked = True And fractions.Checked = False Then
            wholeNumbersCount.Value = uniqueCount.Value
        End If
        If wholeNumbers.Checked = False And fractions.Checked = True Then
            ' Fraction answers alone cannot include one-step questions, so that type is unchecked.
            oneStep.Checked = False
            fractionCount.Value = uniqueCount.Value
            wholeNumbersCount.Value = 0
        End If
        If wholeNumbers.Checked = False And fractions.Checked = False Then
            unique.Checked = False
        End If
        wholeNumbersCount.Enabled = IIf(wholeNumbers.Checked = True, True, False)
    End Sub

    Private Sub fractions_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fractions.CheckedChanged
        ' Puts restrictions on the numericupdowns or checkboxes for the answer types.
        If wholeNumbers.Checked = False And fractions.Checked = False Then
            unique.Checked = False
        End If
        ' Fractions can only be chosen while One Solution is checked.
        fractions.Enabled = IIf(unique.Checked = True, True, False)
        fractionCount.Enabled = IIf(fractions.Checked = True, True, False)
        If fractions.Checked = False Then
            fractionCount.Value = 0
        End If
    End Sub

    Private Sub answerTypes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles answerTypes.CheckedChanged

    End Sub

    Private Sub unique_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles unique.CheckedChanged
        ' Puts restrictions on the numericupdowns or checkboxes for the answer types.

        uniqueCount.Enabled = IIf(unique.Checked = True, True, False)
        wholeNumbers.Enabled = IIf(unique.Checked = True, True, False)
        If unique.Checked = False Then
            fractions.Checked = False
            wholeNumbers.Checked = False
        End If
        If unique.Checked = True Then
            wholeNumbers.Checked = True
        End If
        fractions.Enabled = IIf(unique.Checked = True, True, False)
        If fractions.Checked = False Then
            fractionCount.Value = 0
        End If
        If fractions.Enabled = False Then fractions.Checked = False
        If unique.Checked = True Then
            ' With no other solution kinds, every question is unique. Otherwise the unique count
            ' starts at 0 and the user moves questions into it.
            If noSolution.Checked = False And infinity.Checked = False Then
                uniqueCount.Value = Val(total.Text)
            ElseIf noSolution.Checked = True And infinity.Checked = False Then
                uniqueCount.Value = 0
            ElseIf infinity.Checked = True And noSolution.Checked = False Then
                uniqueCount.Value = 0
            ElseIf infinity.Checked = True And noSolution.Checked = True Then
                uniqueCount.Value = 0
            End If
        End If
        ' Resetting the total here covers a user who sets no-solution and infinity counts and then
        ' deletes them.
        If unique.Checked = False And noSolutionCount.Value = 0 And infinityCount.Value = 0 Then
            If noSolution.Checked = True Then noSolution.Checked = False
            If infinity.Checked = True Then infinity.Checked = False
            total.Text = 0 ' Takes care of the case when the user first sets the number of no solution and infinity solutions to greater than zero and then deletes the amount after making sure that unique.
        End If
        If unique.Checked = False And noSolution.Checked = False And infinity.Checked = False Then
            ' Takes care of the case when the user wants to change the number of unique equations.
            For Each check As CheckBox In questionTypes.Controls
                check.Checked = False
            Next
            unique.Enabled = False
        End If
        ' Without unique questions, only level 3 can supply the remaining solution kinds, so every
        ' other type is unchecked. The level 3 questions are then split between no-solution and
        ' infinity. For example, 5 level 3 questions with 2 infinity gives 3 no-solution.
        If unique.Checked = False And (noSolution.Checked = True Or infinity.Checked = True) And quesType5.Value > 0 Then
            For Each check As CheckBox In questionTypes.Controls ' Decided the best way to find out what option(s) the user would like is after checking the unique button is to uncheck all question types except for level 3.
                If Not check.Name = "level3" Then check.Checked = False
            Next
            ' Added code to allow the user to type in the number of no solution and infinity solutions and then go back and delete them without any problems.
            If noSolution.Checked = True And infinity.Checked = False Then
                noSolutionCount.Value = quesType5.Value
            ElseIf noSolution.Checked = False And infinity.Checked = True Then
                infinityCount.Value = quesType5.Value
            ElseIf noSolution.Checked = True And noSolutionCount.Value > 0 And infinity.Checked = True And infinityCount.Value >= 0 Then
                noSolutionCount.Value = quesType5.Value - infinityCount.Value
            ElseIf noSolution.Checked = True And noSolutionCount.Value = 0 And infinity.Checked = True And infinityCount.Value > 0 Then
                infinityCount.Value = quesType5.Value
                If noSolution.Checked = True And noSolutionCount.Value = 0 And infinity.Checked = True And infinityCount.Value = 0 Then noSolutionCount.Value = quesType5.Value
            End If
            uniqueCount.Enabled = False
            uniqueCount.Minimum = 0
            uniqueCount.Value = 0
        End If
    End Sub

    Private Sub noSolution_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles noSolution.CheckedChanged
        noSolutionCount.Enabled = IIf(noSolution.Checked = True, True, False)
        If noSolution.Checked = True Then
            ' A lone no-solution kind takes all level 3 questions. Alongside other kinds, its
            ' count starts at 0.
            If unique.Checked = False And infinity.Checked = False And quesType5.Value > 0 Then
                noSolutionCount.Value = quesType5.Value
            ElseIf unique.Checked = True And uniqueCount.Value > 0 And infinity.Checked = False Then
                noSolutionCount.Value = 0
            ElseIf infinity.Checked = True And infinityCount.Value > 0 And unique.Checked = False Then
                noSolutionCount.Value = 0
            ElseIf infinity.Checked = True And unique.Checked = True And (infinityCount.Value > 0 Or uniqueCount.Value > 0) Then
                noSolutionCount.Value = 0
            End If
        End If
        If noSolution.Checked = False Then
            If unique.Checked = False And infinity.Checked = False Then
                For Each check As CheckBox In questionTypes.Controls
                    check.Checked = False
                Next
                unique.Enabled = False
            ElseIf unique.Checked = True And uniqueCount.Value = 0 And infinity.Checked = True And infinityCount.Value = 0 Then
                unique.Checked = False
                unique.Enabled = False
                infinity.Checked = False
                infinity.Enabled = False
            ElseIf unique.Checked = True And infinity.Checked = False Then
                uniqueCount.Value = Val(total.Text)
            ElseIf unique.Checked = False And infinity.Checked = True Then
                infinityCount.Value = quesType5.Value
            End If
            noSolutionCount.Value = 0
        End If
    End Sub


    ''' <summary>
    ''' This mirrors noSolution_CheckedChanged with the roles of no-solution and infinity swapped.
    ''' </summary>
    Private Sub infinity_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles infinity.CheckedChanged
        infinityCount.Enabled = IIf(infinity.Checked = True, True, False)
        If infinity.Checked = True Then
            If unique.Checked = False And noSolution.Checked = False And quesType5.Value > 0 Then
                infinityCount.Value = quesType5.Value
            ElseIf unique.Checked = True And uniqueCount.Value > 0 And noSolution.Checked = False Then
                infinityCount.Value = 0
            ElseIf noSolution.Checked = True And noSolutionCount.Value > 0 And unique.Checked = False Then
                infinityCount.Value = 0
            ElseIf noSolution.Checked = True And unique.Checked = True And (noSolutionCount.Value > 0 Or uniqueCount.Value > 0) Then
                infinityCount.Value = 0
            End If
        End If
        If infinity.Checked = False Then
            If unique.Checked = False And noSolution.Checked = False Then
                For Each check As CheckBox In questionTypes.Controls
                    check.Checked = False
                Next
                unique.Enabled = False
            ElseIf unique.Checked = True And uniqueCount.Value = 0 And noSolution.Checked = True And noSolutionCount.Value = 0 Then
                unique.Checked = False
                unique.Enabled = False
                noSolution.Checked = False
                noSolution.Enabled = False
            ElseIf unique.Checked = True And noSolution.Checked = False Then
                uniqueCount.Value = Val(total.Text)
            ElseIf unique.Checked = False And noSolution.Checked = True Then
                noSolutionCount.Value = quesType5.Value
            End If
            infinityCount.Value = 0
        End If
    End Sub

    Private Sub quesType1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles quesType1.ValueChanged
        ' Takes care of computing the total number of questions.  Also disables problems from add up to 100 or from mutiple choice answers exceeding 5.
        ' These methods are repeated for quesType2 to 5
        total.Text = quesType1.Value + quesType2.Value + quesType3.Value + quesType4.Value + quesType5.Value
        ' Unique questions are whatever is left of the total after the no-solution and infinity
        ' counts. For example, a total of 10 with 2 no-solution and 3 infinity gives 5 unique.
        If noSolutionCount.Value = 0 And infinityCount.Value = 0 Then
            uniqueCount.Value = Val(total.Text)
        ElseIf noSolutionCount.Value > 0 And infinityCount.Value = 0 Then
            uniqueCount.Value = Val(total.Text) - noSolutionCount.Value
        ElseIf noSolutionCount.Value = 0 And infinityCount.Value > 0 Then
            uniqueCount.Value = Val(total.Text) - infinityCount.Value
        Else
            uniqueCount.Value = Val(total.Text) - (infinityCount.Value + noSolutionCount.Value)
        End If
        ' Each type allows up to 25, so the sum could reach 125. Reaching 100 or more, as a typed
        ' count can, steps this control back by one, which raises this handler again until the
        ' total is 99. At 99, total_TextChanged disables the unchecked question types. A count
        ' already at its minimum, as when its type has just been unchecked, is left where it is.
        If Val(total.Text) >= 100 And quesType1.Value > quesType1.Minimum Then
            quesType1.Value -= 1
        End If
    End Sub

    Private Sub quesType2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles quesType2.ValueChanged
        total.Text = quesType1.Value + quesType2.Value + quesType3.Value + quesType4.Value + quesType5.Value
        If noSolutionCount.Value = 0 And infinityCount.Value = 0 Then
            uniqueCount.Value = Val(total.Text)
        ElseIf noSolutionCount.Value > 0 And infinityCount.Value = 0 Then
            uniqueCount.Value = Val(total.Text) - noSolutionCount.Value
        ElseIf noSolutionCount.Value = 0 And infinityCount.Value > 0 Then
            uniqueCount.Value = Val(total.Text) - infinityCount.Value
        Else
            uniqueCount.Value = Val(total.Text) - (infinityCount.Value + noSolutionCount.Value)
        End If
        If Val(total.Text) >= 100 And quesType2.Value > quesType2.Minimum Then
            quesType2.Value -= 1
        End If
    End Sub

    Private Sub quesType3_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles quesType3.ValueChanged
        total.Text = quesType1.Value + quesType2.Value + quesType3.Value + quesType4.Value + quesType5.Value
        If noSolutionCount.Value = 0 And infinityCount.Value = 0 Then
            uniqueCount.Value = Val(total.Text)
        ElseIf noSolutionCount.Value > 0 And infinityCount.Value = 0 Then
            uniqueCount.Value = Val(total.Text) - noSolutionCount.Value
        ElseIf noSolutionCount.Value = 0 And infinityCount.Value > 0 Then
            uniqueCount.Value = Val(total.Text) - infinityCount.Value
        Else
            uniqueCount.Value = Val(total.Text) - (infinityCount.Value + noSolutionCount.Value)
        End If
        If Val(total.Text) >= 100 And quesType3.Value > quesType3.Minimum Then
            quesType3.Value -= 1
        End If
    End Sub

    Private Sub quesType4_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles quesType4.ValueChanged
        total.Text = quesType1.Value + quesType2.Value + quesType3.Value + quesType4.Value + quesType5.Value
        If noSolutionCount.Value = 0 And infinityCount.Value = 0 Then
            uniqueCount.Value = Val(total.Text)
        ElseIf noSolutionCount.Value > 0 And infinityCount.Value = 0 Then
            uniqueCount.Value = Val(total.Text) - noSolutionCount.Value
        ElseIf noSolutionCount.Value = 0 And infinityCount.Value > 0 Then
            uniqueCount.Value = Val(total.Text) - infinityCount.Value
        Else
            uniqueCount.Value = Val(total.Text) - (infinityCount.Value + noSolutionCount.Value)
        End If
        If Val(total.Text) >= 100 And quesType4.Value > quesType4.Minimum Then
            quesType4.Value -= 1
        End If
    End Sub

    Private Sub quesType5_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles quesType5.ValueChanged
        ' Only level 3 questions can have no solution or infinitely many solutions, so both counts
        ' are capped by quesType5. Lowering the maximum below a current count also lowers that
        ' count, before the total drops.
        noSolutionCount.Maximum = quesType5.Value
        infinityCount.Maximum = quesType5.Value
        total.Text = quesType1.Value + quesType2.Value + quesType3.Value + quesType4.Value + quesType5.Value

        ' Here the 100 cap is applied before the unique count is recomputed, unlike in the other
        ' quesType handlers.
        If Val(total.Text) >= 100 And quesType5.Value > quesType5.Minimum Then
            quesType5.Value -= 1
        End If
        If uniqueCount.Value > 0 And noSolutionCount.Value > 0 And infinityCount.Value = 0 Then
            uniqueCount.Value = Val(total.Text) - noSolutionCount.Value
        End If
        If uniqueCount.Value > 0 And noSolutionCount.Value = 0 And infinityCount.Value = 0 Then
            uniqueCount.Value = Val(total.Text)
        End If
        If uniqueCount.Value > 0 And noSolutionCount.Value = 0 And infinityCount.Value > 0 Then
            uniqueCount.Value = Val(total.Text) - infinityCount.Value
        End If
        ' With no unique questions, all level 3 questions belong to the other solution kinds. A
        ' lone infinity count takes all of them. When both kinds are in use, no-solution gets the
        ' remainder: 6 level 3 questions with 2 infinity gives 4 no-solution.
        If uniqueCount.Value = 0 And noSolutionCount.Value = 0 And infinityCount.Value > 0 Then
            infinityCount.Value = quesType5.Value
        End If
        If uniqueCount.Value = 0 And noSolutionCount.Value > 0 And infinityCount.Value > 0 Then
            noSolutionCount.Value = quesType5.Value - infinityCount.Value
        End If
        If uniqueCount.Value > 0 And noSolutionCount.Value > 0 And infinityCount.Value > 0 Then
            uniqueCount.Value = Val(total.Text) - (noSolutionCount.Value + infinityCount.Value)
        End If

    End Sub

    Private Sub wholeNumbersCount_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles wholeNumbersCount.ValueChanged
        If fractions.Checked = True Then
            ' Fraction answers take the unique questions not given integer answers. For example,
            ' 10 unique with 7 integer gives 3 fraction.
            If fractionCount.Value < fractionCount.Maximum Then ' Ties the wholeNumbrsCount to the fractionCount in order to keep the totals within the range of unique questions the user has selected.
                fractionCount.Value = uniqueCount.Value - wholeNumbersCount.Value
            ElseIf fractionCount.Value + wholeNumbersCount.Value > uniqueCount.Value Then
                fractionCount.Value = uniqueCount.Value - wholeNumbersCount.Value
            ElseIf fractionCount.Value + wholeNumbersCount.Value < uniqueCount.Value Then
                ' Each increment raises this handler again, so the count climbs one at a time
                ' until the two counts add up to the unique count.
                wholeNumbersCount.Value += 1
            End If
        ElseIf unique.Checked = True Then
            wholeNumbersCount.Value = uniqueCount.Value
        End If
    End Sub

    Private Sub fractionCount_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fractionCount.ValueChanged
        If wholeNumbers.Checked = True Then
            ' Integer answers take the rest. For example, 10 unique with 4 fraction gives 6
            ' integer.
            wholeNumbersCount.Value = uniqueCount.Value - fractionCount.Value
        ElseIf fractions.Checked = True Then
            ' With only fractions chosen, the fraction count stays pinned to the unique count.
            fractionCount.Value = uniqueCount.Value
        End If
    End Sub

    Private Sub noSolutionCount_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles noSolutionCount.ValueChanged
        ' When no-solution is the only kind in use, its count stays pinned to the number of level
        ' 3 questions and cannot be changed by hand.
        If uniqueCount.Value = 0 And infinityCount.Value = 0 Then
            noSolutionCount.Value = quesType5.Value
        ElseIf uniqueCount.Value > 0 And infinityCount.Value = 0 Then
            uniqueCount.Value = Val(total.Text) - noSolutionCount.Value
        ElseIf uniqueCount.Value = 0 And infinityCount.Value > 0 Then
            ' No-solution and infinity share the level 3 questions. For example, 6 level 3
            ' questions with 4 no-solution gives 2 infinity.
            infinityCount.Value = quesType5.Value - noSolutionCount.Value
        ElseIf uniqueCount.Value > 0 And infinityCount.Value > 0 Then
            If infinityCount.Value + noSolutionCount.Value = quesType5.Value Then ' This takes care of the case when there are no unique question.
                infinityCount.Value = quesType5.Value - noSolutionCount.Value
                uniqueCount.Value = Val(total.Text) - quesType5.Value
            End If
            If infinityCount.Value + noSolutionCount.Value < quesType5.Value Then
                uniqueCount.Value = Val(total.Text) - (noSolutionCount.Value + infinityCount.Value)
            End If
            ' If the two counts together exceed the level 3 questions, the count steps back by
            ' one. Each step raises this handler again until the sum fits.
            If infinityCount.Value + noSolutionCount.Value > quesType5.Value And noSolutionCount.Value > 0 Then ' Resets the count when the user levels the questions and then tries to increase them.
                noSolutionCount.Value -= 1
            End If
        End If
    End Sub

    Private Sub infinityCount_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles infinityCount.ValueChanged
        ' This mirrors noSolutionCount_ValueChanged with the roles of the two counts swapped.
        If uniqueCount.Value = 0 And noSolutionCount.Value = 0 Then
            infinityCount.Value = quesType5.Value
        ElseIf uniqueCount.Value > 0 And noSolutionCount.Value = 0 Then
            uniqueCount.Value = Val(total.Text) - infinityCount.Value
        ElseIf uniqueCount.Value = 0 And noSolutionCount.Value > 0 Then
            noSolutionCount.Value = quesType5.Value - infinityCount.Value
        ElseIf uniqueCount.Value > 0 And noSolutionCount.Value > 0 Then
            If noSolutionCount.Value + infinityCount.Value = quesType5.Value Then ' This takes care of the case when there are no unique questions.
                noSolutionCount.Value = quesType5.Value - infinityCount.Value
                uniqueCount.Value = Val(total.Text) - quesType5.Value
            End If
            If noSolutionCount.Value + infinityCount.Value < quesType5.Value Then
                uniqueCount.Value = Val(total.Text) - (noSolutionCount.Value + infinityCount.Value)
            End If
            If infinityCount.Value + noSolutionCount.Value > quesType5.Value And infinityCount.Value > 0 Then ' Resets the count when the user levels the questions and then tries to increase them.
                infinityCount.Value -= 1
            End If
        End If
    End Sub

    Private Sub uniqueCount_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uniqueCount.ValueChanged
        If unique.Checked = True Then
            ' While unique is checked, its count is always the remainder, so a hand-typed value is
            ' overwritten at once. The branches below then push the remainder back onto the other
            ' counts.
            uniqueCount.Value = Val(total.Text) - (noSolutionCount.Value + infinityCount.Value)
            If noSolutionCount.Value = 0 And infinityCount.Value = 0 And Val(total.Text) > 0 Then
                uniqueCount.Value = Val(total.Text)
            ElseIf noSolutionCount.Value > 0 And infinityCount.Value = 0 Then
                noSolutionCount.Value = Val(total.Text) - uniqueCount.Value
            ElseIf noSolutionCount.Value = 0 And infinityCount.Value > 0 Then
                infinityCount.Value = Val(total.Text) - uniqueCount.Value
            ElseIf noSolutionCount.Value > 0 And infinityCount.Value > 0 Then
                infinityCount.Value = Val(total.Text) - (uniqueCount.Value + noSolutionCount.Value)
            End If
        End If
        ' The answer-type limits follow the unique count, so integer and fraction answers can
        ' never together exceed it.
        wholeNumbersCount.Maximum = uniqueCount.Value
        ' One-step questions are left out of the fraction count. For example, 10 unique with 4
        ' one-step questions allows at most 6 fraction answers, and never fewer than none.
        fractionCount.Maximum = IIf(uniqueCount.Value > quesType1.Value, uniqueCount.Value - quesType1.Value, 0)
        If wholeNumbers.Checked = True And fractions.Checked = False Then
            wholeNumbersCount.Value = uniqueCount.Value
        ElseIf wholeNumbers.Checked = False And fractions.Checked = True Then
            fractionCount.Value = uniqueCount.Value
        ElseIf wholeNumbers.Checked = True And fractions.Checked = True Then
            wholeNumbersCount.Value = uniqueCount.Value - fractionCount.Value
        End If
    End Sub

    Private Sub printFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles printFile.Click
        questionPreview.Clear() ' Clears the text on the questionPreview and answerPreview richtextbox when the user prints the current worksheet being viewed.
        answerPreview.Clear()
        printFile.Enabled = False ' Disables the printFile button so the user can not abuse the resources of the computer.
        ' Forms are numbered from 1 in pageNum but passed to createWorksheet from 0.
        createWorksheet(pageNum.Value - 1)
        ' The answers are appended after the questions so the printout carries the answer key
        ' after the worksheet.
        questionPreview.AppendText(answerPreview.Text) ' Puts the worksheets and answers together when the user prints the current worksheet.
        PrintDialog1.UseEXDialog = False
        If PrintDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim page As PrintDocument = New PrintDocument
            Dim printRTB As library.printRTB = New library.printRTB 'creates a printerobject
            page.PrinterSettings.PrinterName = PrintDialog1.PrinterSettings.PrinterName
            ' PrintDocument margins are in hundredths of an inch, so 50 is half an inch on each
            ' side.
            page.DefaultPageSettings.Margins.Top = 50
            page.DefaultPageSettings.Margins.Bottom = 50
            page.DefaultPageSettings.Margins.Left = 50
            page.DefaultPageSettings.Margins.Right = 50
            printRTB.Font = questionPreview.Font
            printRTB.Rtf = questionPreview.Rtf
            printRTB.PrintRichTextContents(page)
        End If
        ' The preview is rebuilt so it no longer holds the appended answers.
        questionPreview.Clear() ' Clears the text on the questionPreview and answerPreview richtextbox when the user prints the current worksheet being viewed.
        answerPreview.Clear()
        printFile.Enabled = True ' Once the text boxes are cleared to remedy the problem where the format goes a little wonky, enables the printFile button.
        generateForms.Enabled = False
        createWorksheet(pageNum.Value - 1) ' Repopulates the questionPreview and answerPreview richtextboxes.
        generateForms.Enabled = True ' Reenables the generateForms button when the program is done.
    End Sub

    Private Sub createHeader_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles createHeader.Click ' Launches the createHeader form.
        fHeader.Show()
    End Sub

    Private Sub pageNum_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pageNum.ValueChanged
        ' This code is here to keep the equations from being repeated as the user switches through the different forms.
        questionPreview.Clear()
        answerPreview.Clear()
        userViewAnswers.Clear()
        userViewQuestions.Clear()
        fLargePreview.largePreviewAnswers.Clear()
        fLargePreview.largePreviewQuestions.Clear()
        If totalQuestions > 0 Then
            createWorksheet(pageNum.Value - 1)
            createView()
        End If
        If questRepeat.Count > 0 Then
            colorText() ' Recolors the repeated equations blue.
        End If
        createView()
    End Sub

    ''' <summary>
    ''' Changing the number of forms makes the generated worksheets out of date. The output buttons
    ''' stay off until Generate is run again.
    ''' </summary>
    Private Sub numForms_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numForms.TextChanged
        printFile.Enabled = False ' Disables the print, saveOnly, saveAll, and preview buttons when the number of forms are changed.
        saveOneOnly.Enabled = False
        saveAllButton.Enabled = False
        preview.Enabled = False
        clear.Enabled = False
        generateForms.Enabled = IIf(Val(total.Text) > 0, True, False)
        ' With one form, or with free response, there is nothing to shuffle between forms.
        If Val(numForms.Text) > 1 And multChoice.Checked Then
            toggleQuestions.Enabled = True
            toggleQuestions.Checked = True
            toggleAnswers.Enabled = True
            toggleAnswers.Checked = True
        Else
            toggleQuestions.Checked = False
            toggleAnswers.Enabled = False
            toggleAnswers.Checked = False
        End If
    End Sub

    Private Sub clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles clear.Click
        questionPreview.Clear()
        answerPreview.Clear()
        userViewQuestions.Clear()
        userViewAnswers.Clear()
        fLargePreview.largePreviewQuestions.Clear()
        fLargePreview.largePreviewAnswers.Clear()
        panelPreview.SendToBack()
        largePreview.Visible = False
        userViewAnswers.Visible = False
        userViewQuestions.Visible = False
        For Each check As CheckBox In questionTypes.Controls ' Unchecks all question types to let the user know they can now start generating equations.
            check.Checked = False
        Next
        printFile.Enabled = False
        saveOneOnly.Enabled = False
        saveAllButton.Enabled = False
        preview.Enabled = False
        numForms.Enabled = True
        numForms.SelectedIndex = 0
        maxAnswer.Value = 5
        maxCoeff.Value = 5
        maxConstant.Value = 5
        ' The form is narrowed again only if it was left in preview mode, as Back narrows it.
        If preview.Text = "Back" Then preview_Click(preview, e)
    End Sub

    Private Sub fPreview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        hints.Text = IIf(hints.Checked = True, "Turn on mouse tips", "Turn off mouse tips")
        problemsPerPage.Maximum = IIf(multChoice.Checked = True, 14, 30) ' The maximum number of problems that can be on a page is 30 for open ended and 14 for multiple choice.
        problemsPerPage.Value = problemsPerPage.Maximum
        If verticalNumbering.Checked = True Then  ' Used to change the text of the verticalNumbering button dependent on if the checkbox is checked.
            verticalNumbering.Text = "Uncheck for horizontal" & vbLf & "numbering"
        Else
            verticalNumbering.Text = "Check for vertical" & vbLf & "numbering"
        End If
        ' Only checkboxes placed directly inside a panel get the image handlers.
        For Each ctrl As Control In Me.Controls ' Used to change the background of the checkboxes when the user checks the boxes.
            If TypeOf ctrl Is Panel Then ' If the control is of type 'panel' then for each control contained within the panel.
                For Each sCtrl As Control In ctrl.Controls
                    If TypeOf sCtrl Is CheckBox Then ' If child control is of type 'checkbox' add an event handler.
                        AddHandler DirectCast(sCtrl, CheckBox).CheckedChanged, AddressOf CheckBox_CheckedChanged
                        AddHandler DirectCast(sCtrl, CheckBox).MouseEnter, AddressOf CheckBox_MouseEnter
                        AddHandler DirectCast(sCtrl, CheckBox).MouseLeave, AddressOf CheckBox_MouseLeave
                        AddHandler DirectCast(sCtrl, CheckBox).MouseUp, AddressOf CheckBox_MouseUp
                        AddHandler DirectCast(sCtrl, CheckBox).MouseDown, AddressOf CheckBox_MouseDown
                        ' The starting image matches the check state loaded from the settings.
                        sCtrl.BackgroundImage = IIf(DirectCast(sCtrl, CheckBox).Checked, My.Resources.grayButtonPress, Nothing)
                    End If
                Next
            End If
        Next
        ' Only NumericUpDowns placed directly on the form get this handler.
        For Each ctrl As Control In Me.Controls
            If TypeOf ctrl Is NumericUpDown Then
                AddHandler DirectCast(ctrl, NumericUpDown).Validating, AddressOf NumericUpDown_Validating
            End If
        Next
    End Sub

    Private Sub hints_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hints.CheckedChanged
        ' The checkbox turns tips off, so checked means tips are inactive.
        ToolTip1.Active = IIf(hints.Checked = False, True, False)
        hints.Text = IIf(hints.Checked = True, "Turn on mouse tips.", "Turn off mouse tips.")
    End Sub

    Private Sub problemsPerPage_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles problemsPerPage.ValueChanged
        ' The value is kept even. A single spin step that lands on an odd number is pushed one
        ' further in the same direction, judged against lastNumber. For example, 6 to 7 becomes 8,
        ' and 8 to 7 becomes 6. Setting Value here raises this handler again, but the new value is
        ' even, so it stops there. The minimum (6) and both maximums (14, 30) are even, so the
        ' extra step never leaves the range. lastNumber starts at 0, so the first odd value seen
        ' is rounded up.
        If (problemsPerPage.Value Mod 2 <> 0) Then ' Takes care of incrementing or decrementing the problemsPerPage by 2 depending on the user.
            If problemsPerPage.Value > lastNumber Then
                problemsPerPage.Value += 1
            Else
                problemsPerPage.Value -= 1
            End If
        End If
        lastNumber = problemsPerPage.Value
    End Sub

    Private Sub verticalNumbering_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles verticalNumbering.CheckedChanged
        If verticalNumbering.Checked = True Then
            verticalNumbering.Text = "Uncheck for horizontal" & vbLf & "numbering"
        Else
            verticalNumbering.Text = "Check for vertical" & vbLf & "numbering"
        End If
    End Sub

    Private Sub var_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles var.Scroll
        ' The scrollbar runs from 1 to 24 and starts at 3.
        variable.Text = getVariable(var.Value)
    End Sub

    Private Sub toggleAnswers_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toggleAnswers.CheckedChanged
        ' With several forms and neither shuffle on, every form would come out identical.
        If toggleQuestions.Checked = False And toggleAnswers.Checked = False And (Val(numForms.Text)) > 1 Then
            warnings.Text = "You need to toggle the questions and/or answers or else the" & vbLf & "forms will be the same."
        Else
            warnings.Text = "No messages."
        End If
    End Sub

    Private Sub toggleQuestions_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toggleQuestions.CheckedChanged
        If toggleQuestions.Checked = False And toggleAnswers.Checked = False And (Val(numForms.Text)) > 1 Then
            warnings.Text = "You need to toggle the questions and/or answers or else the" & vbLf & "forms will be the same."
        Else
            warnings.Text = "No messages."
        End If

    End Sub

    Private Sub ToolStripLabel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripLabel1.Click ' Links the Linear Equation Creator website.
        System.Diagnostics.Process.Start("http://www.ralnonix.example")
    End Sub

    Private Sub CheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) ' Used to change the background of the checkboxes when the user checks the boxes.
        ' sender is resolved at run time. This handler is attached only to checkboxes, so Checked
        ' and BackgroundImage exist.
        If (sender.Checked = True) Then
            sender.BackgroundImage = My.Resources.grayButtonPress
        Else
            sender.BackgroundImage = Nothing
        End If
    End Sub

    Private Sub CheckBox_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If (sender.Checked = False) Then sender.BackgroundImage = My.Resources.grayButtonLinear
    End Sub

    Private Sub CheckBox_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If (sender.Checked = False) Then sender.BackgroundImage = Nothing
    End Sub

    Private Sub CheckBox_MouseDown(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The pressed image shows while the button is held. MouseUp and CheckedChanged then set
        ' the final image.
        sender.BackgroundImage = My.Resources.grayButtonPress
    End Sub

    Private Sub CheckBox_MouseUp(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If (sender.Checked = False) Then sender.BackgroundImage = My.Resources.grayButtonLinear
    End Sub

    Private Sub NumericUpDown_Validating(ByVal sender As System.Object, ByVal e As System.EventArgs) ' Don't let numeric updowns that are manually deleted raise exceptions.
        ' A box the user emptied gets its current Value written back, so the empty text does not
        ' remain.
        If (sender.Text = "") Then sender.Text = sender.Value
    End Sub

    Private Sub largePreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles largePreview.Click ' Shows the large preview window and sends the questions/asnwers to it.
        fLargePreview.Show() ' Shows the larger preview form.
        fLargePreview.largePreviewQuestions.Rtf = questionPreview.Rtf ' Sends the RTF from the questionPR to the questionLP.
        fLargePreview.largePreviewAnswers.Rtf = answerPreview.Rtf ' Sends the RTF from the answerPR to the answerLP.
    End Sub

    Private Sub preview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles preview.Click
        If preview.Text = "Preview" Then ' Switch between user friendly preview and backs to parameter menu.
            preview.Text = "Back"
            panelPreview.Visible = True
            panelPreview.BringToFront()
            userViewQuestions.Visible = True
            userViewQuestions.Select(0, 0)
            userViewAnswers.Visible = True
            largePreview.Visible = True
            pageNum.Visible = True
            Label6.Visible = True
            warnings.Visible = False
            ' The wider form reveals the preview panel. 620 is the width used outside preview. Both
            ' are scaled as the layout was, from the 6-pixel-wide font it was designed with.
            Me.Width = 800 * CurrentAutoScaleDimensions.Width / 6
            printFile.Enabled = True ' Enables the printFile option.
            saveOneOnly.Enabled = True ' Enables the saveOneOnly option.
            numForms.Enabled = False ' Disables the number of forms that can be selected so the user can not change the amount after creating the typed or user friendly preview.
            ' An index above 0 means more than one form, so Save All applies.
            If numForms.SelectedIndex > 0 Then
                saveAllButton.Enabled = True
            End If
            preview.ToolTipText = "Change parameters"
        Else
            preview.Text = "Preview"
            panelPreview.Visible = False
            panelPreview.SendToBack()
            userViewQuestions.Visible = False
            userViewAnswers.Visible = False
            largePreview.Visible = False
            pageNum.Visible = False
            Label6.Visible = False
            Me.Width = 620 * CurrentAutoScaleDimensions.Width / 6
            printFile.Enabled = False ' Disables the printFile option.
            saveOneOnly.Enabled = False ' Disables the saveOneOnly option.
            saveAllButton.Enabled = False ' Disables the saveAll option.
            numForms.Enabled = True ' Enables the number of forms that can be selected so the user can change the amount if they want to.
            warnings.Visible = True
            warnings.BringToFront()
            preview.ToolTipText = "Preview worksheet"
        End If
    End Sub

End Class
