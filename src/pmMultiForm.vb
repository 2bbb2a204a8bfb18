''' <summary>
''' Builds a separate copy of the generated question set for each form, with one jagged row per
''' form, and then shows the first form. It reads the parallel arrays that pmQuesType.questionType
''' fills (question, answer, answerPos, letter and rightPos) and writes the public ws arrays, which
''' pmCreateForm.createWorksheet reads by form index. Each form can get its own question order, and
''' each question its own choice order. It must run after those arrays are filled, because
''' totalQuestions and the question arrays set the length of every row.
''' </summary>
Module pmMultiForm
    Public numberOfForms As Integer
    Public wsQues()() As String
    Public wsAns()() As String
    Public wsLetter()() As String
    ''' <summary>
    ''' Indexed by form, then question, then the four choice strings in display order.
    ''' </summary>
    Public wsAnswerPos()()() As String
    ''' <summary>
    ''' Holds each question's choices in generated order, so the shuffle below reads the originals
    ''' while it writes wsAnswerPos.
    ''' </summary>
    Public tempAnswerPos()()() As String
    Public wsRightPos()() As String
    Private temp As Integer
    Private rand As Integer
    Private questionIndex() As Integer
    Private answerIndex() As Integer

    Sub multiForm()
        Dim questionNumber As Integer = 0
        numberOfForms = Val(fPreview.numForms.SelectedItem)

        ' Preserve keeps the rows of earlier forms while one more slot is added for this form.
        For whichForm = 0 To numberOfForms - 1
            'redim list arrays
            ReDim Preserve wsAnswerPos(whichForm)
            ReDim Preserve wsQues(whichForm)
            ReDim Preserve wsAns(whichForm)
            ReDim Preserve wsLetter(whichForm)
            ReDim Preserve tempAnswerPos(whichForm)
            ReDim Preserve wsRightPos(whichForm)

            'assign questionIndex
            For q = 0 To pmQuesType.question.Length - 1
                ReDim Preserve questionIndex(q)
                questionIndex(q) = q
            Next

            'randomize questionIndex
            For Each where In questionIndex
                rand = Int(Rnd() * pmQuesType.question.Length)
                temp = questionIndex(where)
                questionIndex(where) = questionIndex(rand)
                questionIndex(rand) = temp
            Next

            'create worksheet list
            For questionNumber = 0 To pmQuesType.totalQuestions - 1 Step 1
                ReDim Preserve wsAnswerPos(whichForm)(0 To questionNumber)
                ReDim Preserve wsQues(whichForm)(0 To questionNumber)
                ReDim Preserve wsAns(whichForm)(0 To questionNumber)
                ReDim Preserve wsLetter(whichForm)(0 To questionNumber)
                ReDim Preserve wsRightPos(whichForm)(0 To questionNumber)
                ReDim Preserve tempAnswerPos(whichForm)(0 To questionNumber)

                ' With toggleQuestions unchecked, every form keeps the generated order and
                ' questionIndex is ignored.
                wsQues(whichForm)(questionNumber) = IIf(fPreview.toggleQuestions.Checked, pmQuesType.question(questionIndex(questionNumber)), pmQuesType.question(questionNumber))
                wsAns(whichForm)(questionNumber) = IIf(fPreview.toggleQuestions.Checked, pmQuesType.answer(questionIndex(questionNumber)), pmQuesType.answer(questionNumber))
                wsAnswerPos(whichForm)(questionNumber) = IIf(fPreview.toggleQuestions.Checked, pmQuesType.answerPos(questionIndex(questionNumber)), pmQuesType.answerPos(questionNumber))
                tempAnswerPos(whichForm)(questionNumber) = IIf(fPreview.toggleQuestions.Checked, pmQuesType.answerPos(questionIndex(questionNumber)), pmQuesType.answerPos(questionNumber))
                wsLetter(whichForm)(questionNumber) = IIf(fPreview.toggleQuestions.Checked, pmQuesType.letter(questionIndex(questionNumber)), pmQuesType.letter(questionNumber))
                wsRightPos(whichForm)(questionNumber) = IIf(fPreview.toggleQuestions.Checked, pmQuesType.rightPos(questionIndex(questionNumber)), pmQuesType.rightPos(questionNumber))

                'only shuffle answers if enabled and there is more than one form
                If fPreview.toggleAnswers.Checked And Val(fPreview.numForms.Text) > 1 Then
                    For n = 0 To 3
                        ReDim Preserve answerIndex(n)
                        answerIndex(n) = n
                    Next

                    'mix up letters
                    For Each where In answerIndex
                        rand = Int(Rnd() * 4)
                        temp = answerIndex(where)
                        answerIndex(where) = answerIndex(rand)
                        answerIndex(rand) = temp
                    Next

                    'randomly assign answers to a b c and d
                    For n = 0 To 3
                        ReDim Preserve wsAnswerPos(whichForm)(questionNumber)(0 To n)
                        wsAnswerPos(whichForm)(questionNumber)(n) = tempAnswerPos(whichForm)(questionNumber)(answerIndex(n))
                        ' The correct choice was at position rightPos; when answerIndex(n) equals
                        ' it, it has moved to n. Example: rightPos = 2 and answerIndex = {3, 2, 0, 1}
                        ' gives the letter for position 1.
                        If answerIndex(n) = wsRightPos(whichForm)(questionNumber) Then
                            wsLetter(whichForm)(questionNumber) = pmGetLetter.getLetter(n)
                        End If
                    Next
                End If
            Next
        Next
        ' All forms are built before the first one (index 0) is rendered.
        pmCreateForm.createWorksheet(0)
    End Sub
End Module
