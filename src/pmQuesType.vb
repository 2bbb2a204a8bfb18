''' <summary>
''' Generates the question bank from the choices on fPreview. It turns the checked question kinds
''' into type codes with counts. For each question it picks the position of the correct choice, its
''' letter, a variable name and a whole-number or fraction mode. It asks pmGetAnswer for a question
''' text not yet used in this run and for four distinct choices, and stores everything in parallel
''' arrays indexed by counter. It then records which question numbers have repeated text and passes
''' control to pmMultiForm.multiForm.
''' </summary>
Module pmQuesType
    Public random As New System.Random(System.DateTime.Now.Millisecond)
    Public question() As String
    Public answer() As String
    Public answerPos()() As String
    Public letter() As String
    Public variable() As String
    ''' <summary>
    ''' The 0-based slot, from 0 to 3, that holds the correct choice among the four.
    ''' </summary>
    Public rightPos() As Integer
    Public totalQuestions As Integer
    Public otherType As Integer
    ''' <summary>
    ''' cbQuestype and cbQuestnum are parallel: entry i of one holds a type code and entry i of the
    ''' other holds how many questions of that type to make.
    ''' </summary>
    Public cbQuestype As New Collection
    Public cbQuestnum As New Collection
    Public questList As New ArrayList
    ''' <summary>
    ''' Holds formatted numbers such as " 3. " for questions whose text appears more than once in
    ''' questList.
    ''' </summary>
    Public questRepeat As New ArrayList
    ''' <summary>
    ''' Holds the texts accepted during this run and is used to reject duplicates while generating.
    ''' </summary>
    Public tempQuestList As New ArrayList
    Private answerType() As String = New String() {"unique", "none", "infinity"}
    Private answerSubType As String
    ''' <summary>
    ''' The running index across all types, so the arrays stay one continuous list with no gap
    ''' between types.
    ''' </summary>
    Private counter As Integer
    Private totalTries As Integer

    Sub questionType()
        counter = 0
        totalQuestions = 0
        If fPreview.oneStep.Checked Then
            cbQuestype.Add(1)
            cbQuestnum.Add(fPreview.quesType1.Value)
            totalQuestions = totalQuestions + fPreview.quesType1.Value
        End If
        If fPreview.twoStep.Checked Then
            cbQuestype.Add(2)
            cbQuestnum.Add(fPreview.quesType2.Value)
            totalQuestions = totalQuestions + fPreview.quesType2.Value
        End If
        If fPreview.level1.Checked Then
            cbQuestype.Add(3)
            cbQuestnum.Add(fPreview.quesType3.Value)
            totalQuestions = totalQuestions + fPreview.quesType3.Value
        End If
        If fPreview.level2.Checked Then
            cbQuestype.Add(4)
            cbQuestnum.Add(fPreview.quesType4.Value)
            totalQuestions = totalQuestions + fPreview.quesType4.Value
        End If
        ' Level 3 questions exclude the no-solution and infinity counts; for example, 10 - 2 - 3
        ' gives 5 ordinary level 3 questions, and a result of 0 or less adds nothing.
        If fPreview.level3.Checked And fPreview.quesType5.Value - fPreview.noSolutionCount.Value - fPreview.infinityCount.Value > 0 Then
            cbQuestype.Add(5)
            cbQuestnum.Add(fPreview.quesType5.Value - fPreview.noSolutionCount.Value - fPreview.infinityCount.Value)
            totalQuestions = totalQuestions + (fPreview.quesType5.Value - fPreview.noSolutionCount.Value - fPreview.infinityCount.Value)
        End If
        If fPreview.noSolution.Checked And fPreview.noSolutionCount.Value > 0 Then
            cbQuestype.Add(6)
            cbQuestnum.Add(fPreview.noSolutionCount.Value)
            totalQuestions = totalQuestions + fPreview.noSolutionCount.Value
        End If
        If fPreview.infinity.Checked And fPreview.infinityCount.Value > 0 Then
            cbQuestype.Add(7)
            cbQuestnum.Add(fPreview.infinityCount.Value)
            totalQuestions = totalQuestions + fPreview.infinityCount.Value
        End If

        ' The bar is stepped once per generated question, so its maximum is the total.
        fPreview.ProgressBar1.Maximum = totalQuestions
        tempQuestList.Clear()

        ' Collection indexes start at 1.
        For i = 1 To cbQuestnum.Count
            For j = 0 To cbQuestnum(i) - 1 Step 1
                ReDim Preserve question(counter)
                ReDim Preserve answer(counter)
                ReDim Preserve answerPos(counter)
                ReDim Preserve letter(counter)
                ReDim Preserve rightPos(counter)
                ReDim Preserve variable(counter)
                Dim answersList As New ArrayList

                'create rightPos which is the multiple choice answer
                If cbQuestype(i) < 5 Or cbQuestype(i) = 5 And fPreview.answerTypes.Checked = False Then
                    rightPos(counter) = Int(Rnd() * 4)
                ElseIf cbQuestype(i) = 5 And fPreview.answerTypes.Checked = True Then
                    ' With answerTypes checked, half of the level 3 questions limit the correct
                    ' slot to 0 or 1; for example, otherType 1 and a Rnd of 0.7 give slot 1.
                    otherType = Int(Rnd() * 2)
                    rightPos(counter) = IIf(otherType = 0, Int(Rnd() * 4), Int(Rnd() * 2))
                ElseIf cbQuestype(i) = 6 Then
                    ' No-solution questions always use slot 2 and infinite-solution questions
                    ' always use slot 3.
                    rightPos(counter) = 2
                ElseIf cbQuestype(i) = 7 Then
                    rightPos(counter) = 3
                End If

                'create the letters which are appropriate for each type of answer
                letter(counter) = pmGetLetter.getLetter(rightPos(counter))

                'choose variable
                variable(counter) = IIf(fPreview.randomVar.Checked, pmGetLetter.getVariable(random.Next(1, 25)), fPreview.variable.Text)

                totalTries = 0

                'decide whether to generate a whole number or fraction answer
                If fPreview.wholeNumbers.Checked And fPreview.fractions.Checked And cbQuestype(i) <> 6 And cbQuestype(i) <> 7 Then
                    answerSubType = IIf(counter < fPreview.wholeNumbersCount.Value, "integer", "fractions")
                ElseIf (fPreview.wholeNumbers.Checked And Not fPreview.fractions.Checked Or cbQuestype(i) = 1) And (cbQuestype(i) <> 6 And cbQuestype(i) <> 7) Then
                    answerSubType = "integer"
                ElseIf (Not fPreview.wholeNumbers.Checked And fPreview.fractions.Checked) And (cbQuestype(i) <> 6 And cbQuestype(i) <> 7) Then
                    answerSubType = "fractions"
                ElseIf cbQuestype(i) = 6 Then
                    answerSubType = "none"
                ElseIf cbQuestype(i) = 7 Then
                    answerSubType = "infinity"
                End If

                ' Every case retries until the text is new, and harder types get more tries. When
                ' the limit is hit, the last text stays in question(counter) without going into
                ' tempQuestList, and the repeat scan below flags it.
                Select Case cbQuestype(i)
                    Case 1 'one step
                        Do
                            question(counter) = pmGetAnswer.createQuestion(1, answerSubType, counter)
                            If Not tempQuestList.Contains(question(counter)) Then
                                tempQuestList.Add(question(counter))
                                Exit Do
                            Else
                                totalTries = totalTries + 1
                            End If
                        Loop Until totalTries = 25
                    Case 2 'two step
                        Do
                            question(counter) = pmGetAnswer.createQuestion(2, answerSubType, counter)
                            If Not tempQuestList.Contains(question(counter)) Then
                                tempQuestList.Add(question(counter))
                                Exit Do
                            Else
                                totalTries = totalTries + 1
                            End If
                        Loop Until totalTries = 50
                    Case 3 'algebra level 1
                        Do
                            question(counter) = pmGetAnswer.createQuestion(3, answerSubType, counter)
                            If Not tempQuestList.Contains(question(counter)) Then
                                tempQuestList.Add(question(counter))
                                Exit Do
                            Else
                                totalTries = totalTries + 1
                            End If
                        Loop Until totalTries = 100

                    Case 4 'algebra level 2
                        Do
                            question(counter) = pmGetAnswer.createQuestion(4, answerSubType, counter)
                            If Not tempQuestList.Contains(question(counter)) Then
                                tempQuestList.Add(question(counter))
                                Exit Do
                            Else
                                totalTries = totalTries + 1
                            End If
                        Loop Until totalTries = 200

                    Case 5 'algebra level 3
                        Do
                            question(counter) = pmGetAnswer.createQuestion(5, answerSubType, counter)
                            If Not tempQuestList.Contains(question(counter)) Then
                                tempQuestList.Add(question(counter))
                                Exit Do
                            Else
                                totalTries = totalTries + 1
                            End If
                        Loop Until totalTries = 500

                    ' Types 6 and 7 use generator 5; the "none" or "infinity" subtype is what
                    ' makes the question different.
                    Case 6 'no solution
                        Do
                            question(counter) = pmGetAnswer.createQuestion(5, answerSubType, counter)
                            If Not tempQuestList.Contains(question(counter)) Then
                                tempQuestList.Add(question(counter))
                                Exit Do
                            Else
                                totalTries = totalTries + 1
                            End If
                        Loop Until totalTries = 500

                    Case 7 'infinite solutions
                        Do
                            question(counter) = pmGetAnswer.createQuestion(5, answerSubType, counter)
                            If Not tempQuestList.Contains(question(counter)) Then
                                tempQuestList.Add(question(counter))
                                Exit Do
                            Else
                                totalTries = totalTries + 1
                            End If
                        Loop Until totalTries = 500

                End Select

                ' answersList is still empty here, so the count passed is 0.
                answer(counter) = pmGetAnswer.getAnswer(True, answerSubType, counter, answersList.Count) 'create the correct answer
                Dim tempAnswer As String

                'create other answers which are dependent on the correct answer
                While answersList.Count < 4
                    tempAnswer = IIf(answersList.Count = rightPos(counter), answer(counter), pmGetAnswer.getAnswer(False, answerSubType, counter, answersList.Count))
                    If Not answersList.Contains(tempAnswer) Then answersList.Add(tempAnswer)
                End While

                'add answers to answer position list
                For k = 0 To 3
                    ReDim Preserve answerPos(counter)(0 To k)
                    answerPos(counter)(k) = IIf(k <> rightPos(counter), answersList.Item(k), answer(counter))
                Next
                questList.Add(question(counter))
                counter = counter + 1
                fPreview.ProgressBar1.Increment(1)
            Next
        Next

        'find repeating question indexes
        For i = 0 To questList.Count - 1
            For j = 0 To questList.Count - 1
                If i <> j Then
                    If questList(i) = questList(j) Then
                        questRepeat.Add(IIf(i + 1 < 10, " " & i + 1 & ". ", i + 1 & ". "))
                        Exit For
                    End If
                End If
            Next
        Next

        ' The finished arrays are handed to the per-form builder, which then renders the first
        ' form.
        pmMultiForm.multiForm()
    End Sub
End Module
