''' <summary>
''' Builds a random linear equation in one variable and the texts of its answer options.
''' createQuestion picks how many variable and constant terms each side gets, then redraws values
''' until the totals fit the requested answer kind: a single integer, a single fraction, no solution
''' or all real numbers. It stores the correct answer in the shared module fields, so getAnswer must
''' run after createQuestion, since it reads them to phrase the correct option and to draw wrong
''' ones that differ from it. termIndex is scratch space for shuffling each side's terms.
''' </summary>
Module pmGetAnswer
    ''' <summary>
    ''' createQuestion writes these and getAnswer reads them; numerator and denominator are set only
    ''' for fraction answers when questionType is above 1.
    ''' </summary>
    Public termIndex() As Integer, rightAnswer As Object, numerator As Integer, denominator As Integer

    ''' <summary>
    ''' With valid set, returns the correct option; otherwise returns a wrong option whose form
    ''' depends on answerType and on answerPos, the slot being filled.
    ''' </summary>
    Function getAnswer(ByVal valid As Boolean, ByVal answerType As String, ByVal counter As Integer, ByVal answerPos As Integer) As String
        Dim wrongAnswer As Object, newDenominator As Integer
        Dim newNumerator As Integer
        If valid Then
            If answerType = "none" Then Return "No solution"
            If answerType = "infinity" Then Return "All real numbers"
            Return variable(counter) & " = " & rightAnswer
        Else
            Select Case answerType
                Case "integer"
                    ' When otherType is 1, slots above 1 hold the two special texts instead of a
                    ' number: slot 2 gets "No solution" and any higher slot gets "All real
                    ' numbers".
                    If otherType = 1 And answerPos > 1 Then Return IIf(answerPos = 2, "No solution", "All real numbers")
                    ' Redraws until the value differs from rightAnswer; the range starts at 0 when
                    ' only positive answers are allowed, otherwise at -maxAnswer.
                    Do
                        wrongAnswer = random.Next(IIf(fPreview.positiveAnswers.Checked, 0, -fPreview.maxAnswer.Value), fPreview.maxAnswer.Value + 1)
                    Loop While wrongAnswer = rightAnswer
                    Return variable(counter) & " = " & wrongAnswer

                Case "fractions"
                    If otherType = 1 And answerPos > 1 Then Return IIf(answerPos = 2, "No solution", "All real numbers")
                    Dim rightValue As Object
                    ' Both fractions are compared as quotients rounded to 10 places, so 2/4 and
                    ' 1/2 count as the same value.
                    rightValue = Math.Round(numerator / denominator, 10)
                    Do
                        newNumerator = random.Next(IIf(fPreview.positiveAnswers.Checked, 0, -fPreview.maxAnswer.Value), fPreview.maxAnswer.Value + 1)
                        Do
                            newDenominator = random.Next(IIf(fPreview.positiveAnswers.Checked, 0, -fPreview.maxAnswer.Value), fPreview.maxAnswer.Value + 1)
                        Loop While newDenominator = 0 Or newDenominator = 1
                        ' Only quotients that are not whole numbers are kept, e.g. 6/3 is redrawn
                        ' while 4/6 is accepted if it differs from the right value.
                        If newNumerator Mod newDenominator <> 0 Then
                            wrongAnswer = Math.Round(newNumerator / newDenominator, 10)
                            If wrongAnswer <> rightValue Then Exit Do
                        End If
                    Loop
                    ' The text is reduced before display, e.g. 4 and -6 become "-2/3".
                    wrongAnswer = reduce(newNumerator, newDenominator)
                    Return variable(counter) & " = " & wrongAnswer

                Case "none"
                    ' With no numeric right answer, slots 0 and 1 take any number in range without
                    ' an exclusion check.
                    If answerPos = 0 Or answerPos = 1 Then
                        wrongAnswer = random.Next(IIf(fPreview.positiveAnswers.Checked, 0, -fPreview.maxAnswer.Value), fPreview.maxAnswer.Value + 1)
                        Return variable(counter) & " = " & wrongAnswer
                    End If
                    If answerPos = 2 Then Return "No solution"
                    Return "All real numbers"

                Case "infinity"
                    If answerPos = 0 Or answerPos = 1 Then
                        wrongAnswer = random.Next(IIf(fPreview.positiveAnswers.Checked, 0, -fPreview.maxAnswer.Value), fPreview.maxAnswer.Value + 1)
                        Return variable(counter) & " = " & wrongAnswer
                    End If
                    If answerPos = 2 Then Return "No solution"
                    Return "All real numbers"
            End Select
        End If
    End Function

    ''' <summary>
    ''' Returns "left = right". It first sets the term counts per side, then retries random values
    ''' until the answer test passes, and then shuffles each side's terms and formats them.
    ''' </summary>
    Function createQuestion(ByVal questionType As Integer, ByVal answerType As String, ByVal counter As Integer) As String
        Dim bracketLeft As Integer, bracketRight As Integer, maxLeftTerms As Integer, maxRightTerms As Integer
        Dim varTermsLeft As Integer, constTermsLeft As Integer, varTermsRight As Integer, constTermsRight As Integer
        Dim coeffLeft As Integer, constLeft As Integer, coeffRight As Integer, constRight As Integer, randomSide As Integer
        Dim leftCoeffs(), leftConsts(), rightCoeffs(), rightConsts() As Integer
        Dim line1 As String, line2 As String, question As String
        Dim answerValue As Decimal, randomIndex As Integer, temp As Integer
        Select Case questionType
            ' Types 1 and 2 share the ax + b = c shape; they differ only in getRandom, where type
            ' 1 fixes the coefficient at 1 and allows a zero constant.
            Case 1
                maxLeftTerms = 2
                varTermsLeft = 1
                constTermsLeft = 1
                maxRightTerms = 1
                varTermsRight = 0
                constTermsRight = 1

            Case 2
                maxLeftTerms = 2
                varTermsLeft = 1
                constTermsLeft = 1
                maxRightTerms = 1
                varTermsRight = 0
                constTermsRight = 1

            Case 3
                ' The left side gets 3 or 4 terms, with at least one variable term, against a
                ' single constant on the right.
                maxLeftTerms = random.Next(3, 5)
                varTermsLeft = random.Next(1, maxLeftTerms)
                constTermsLeft = maxLeftTerms - varTermsLeft
                maxRightTerms = 1
                varTermsRight = 0
                constTermsRight = 1

            Case 4
                maxLeftTerms = 2
                varTermsLeft = 1
                constTermsLeft = 1
                maxRightTerms = 2
                varTermsRight = 1
                constTermsRight = 1

            Case 5
                ' The left side gets 2 or 3 terms and the right side 2 or 3; when the left has 2,
                ' the right has 3.
                maxLeftTerms = random.Next(2, 4)
                maxRightTerms = random.Next(IIf(maxLeftTerms = 3, 2, 3), 4)
                If fPreview.parenthesis.Checked Then
                    bracketLeft = random.Next(0, 2)
                    bracketRight = random.Next(0, 2)
                    ' A bracket value of 0 means that side gets a bracket. When neither side gets
                    ' one and both have more than 2 terms, one random side loses a term.
                    If bracketLeft = 0 And bracketRight = 0 Then
                        If maxLeftTerms > 2 And maxRightTerms > 2 Then
                            randomSide = random.Next(0, 2)
                            If randomSide = 0 Then
                                maxLeftTerms = maxLeftTerms - 1
                            Else
                                maxRightTerms = maxRightTerms - 1
                            End If
                        End If
                    End If
                End If
                ' Each side keeps at least one variable term and fills the rest with constants,
                ' e.g. 3 terms give 1 or 2 variable terms.
                varTermsLeft = random.Next(1, maxLeftTerms)
                constTermsLeft = maxLeftTerms - varTermsLeft
                varTermsRight = random.Next(1, maxRightTerms)
                constTermsRight = maxRightTerms - varTermsRight
        End Select
        Dim leftTerms As New ArrayList, rightTerms As New ArrayList, orderedTerms As New ArrayList
        Do
            coeffLeft = 0 : constLeft = 0 : leftTerms.Clear()
            coeffRight = 0 : constRight = 0 : rightTerms.Clear()
            ' A value of 3 marks "no bracket". For types below 5, the choice is then redrawn on
            ' each attempt below.
            If questionType < 5 Or (fPreview.parenthesis.Checked = False) Then bracketLeft = 3 : bracketRight = 3
            If fPreview.parenthesis.Checked Then
                ' A bracket needs at least one spare variable term and one spare constant on that
                ' side, because the bracketed term replaces one of each.
                If maxLeftTerms >= 2 And varTermsLeft >= 1 And constTermsLeft >= 1 Then
                    If questionType < 5 Then bracketLeft = random.Next(0, 2)
                    If bracketLeft = 0 Then
                        Dim multiplier As Integer, coefficient As Integer, constant As Integer
                        Dim coeffStr As String
                        Do
                            multiplier = getRandom(2, questionType)
                            coefficient = getRandom(3, questionType)
                            coeffStr = IIf(coefficient = 1, "", IIf(coefficient = -1, "-", coefficient))
                            constant = getRandom(2, questionType)
                        Loop Until multiplier <> 1 And coefficient <> 0 And constant <> 0
                        leftTerms.Add(String.Format("{0}({1}{2} {3}) ", multiplier, coeffStr, variable(counter), constant))
                        ' Decremented so the loops below make only the remaining plain terms; the
                        ' counts are restored after those loops so the next attempt starts from
                        ' the original numbers.
                        varTermsLeft -= 1 : constTermsLeft -= 1
                        ' Expanding m(cx + k) adds m*c to the coefficient total and m*k to the
                        ' constant total, e.g. 2(3x -4) gives 6 and -8.
                        coeffLeft = multiplier * coefficient
                        constLeft = multiplier * constant
                    End If
                End If

                If maxRightTerms >= 2 And varTermsRight >= 1 And constTermsRight >= 1 Then
                    If questionType < 5 Then bracketRight = random.Next(0, 2)
                    If bracketRight = 0 Then
                        Dim multiplier As Integer, coefficient As Integer, constant As Integer
                        Dim coeffStr As String
                        Do
                            multiplier = getRandom(2, questionType)
                            coefficient = getRandom(3, questionType)
                            coeffStr = IIf(coefficient = 1, "", IIf(coefficient = -1, "-", coefficient))
                            constant = getRandom(2, questionType)
                        Loop Until multiplier <> 1 And coefficient <> 0 And constant <> 0
                        rightTerms.Add(String.Format("{0}({1}{2} {3}) ", multiplier, coeffStr, variable(counter), constant))
                        varTermsRight -= 1 : constTermsRight -= 1
                        coeffRight = multiplier * coefficient
                        constRight = multiplier * constant
                    End If
                End If
            End If
            For x = 0 To varTermsLeft - 1
                ReDim Preserve leftCoeffs(x)
                leftCoeffs(x) = getRandom(3, questionType)
                ' A coefficient of 1 is printed as the bare variable.
                leftTerms.Add(IIf(leftCoeffs(x) = 1, variable(counter) & " ", leftCoeffs(x) & variable(counter) & " "))
                coeffLeft = coeffLeft + leftCoeffs(x)
            Next

            For x = 0 To constTermsLeft - 1
                ReDim Preserve leftConsts(x)
                leftConsts(x) = getRandom(2, questionType)
                leftTerms.Add(leftConsts(x) & " ")
                constLeft = constLeft + leftConsts(x)
            Next
            For x = 0 To varTermsRight - 1
                ReDim Preserve rightCoeffs(x)
                rightCoeffs(x) = getRandom(3, questionType)
                rightTerms.Add(IIf(rightCoeffs(x) = 1, variable(counter) & " ", rightCoeffs(x) & variable(counter) & " "))
                coeffRight = coeffRight + rightCoeffs(x)
            Next
            For x = 0 To constTermsRight - 1
                ReDim Preserve rightConsts(x)
                rightConsts(x) = getRandom(2, questionType)
                rightTerms.Add(rightConsts(x) & " ")
                constRight = constRight + rightConsts(x)
            Next
            ' Restores the counts that the bracket took, so a retry sees the same totals.
            If bracketLeft = 0 Then varTermsLeft += 1 : constTermsLeft += 1
            If bracketRight = 0 Then varTermsRight += 1 : constTermsRight += 1
            ' Checks whether the totals fit answerType. integer and fractions need different
            ' coefficients and unequal coefficient and constant ratios, e.g. 2x + 1 = x + 4 gives
            ' 2 against 0.25. none needs equal coefficients and different constants. infinity
            ' needs equal ratios.
            If IIf(answerType = "fractions" Or answerType = "integer", Math.Round(coeffLeft / coeffRight, 10) <> Math.Round(constLeft / constRight, 10) And coeffLeft <> coeffRight, IIf(answerType = "none", coeffLeft = coeffRight And constLeft <> constRight, Math.Round(coeffLeft / coeffRight, 10) = Math.Round(constLeft / constRight, 10))) Then
                If answerType = "integer" Then
                    ' The answer is drawn before checking; if the equation does not balance for
                    ' it, the whole attempt repeats.
                    rightAnswer = getRandom(1, questionType)
                    answerValue = rightAnswer
                ElseIf answerType = "fractions" And questionType > 1 Then
                    Do
                        numerator = getRandom(1, questionType)
                        ' The denominator's magnitude is at least 2 and must not divide the
                        ' numerator, so the answer is never a whole number.
                        Do : denominator = getRandom(1, questionType) : Loop While Math.Abs(denominator) <= 1
                    Loop While numerator Mod denominator = 0
                    answerValue = Math.Round(numerator / denominator, 10)
                    ' rightAnswer keeps the reduced text for display, while answerValue keeps the
                    ' rounded quotient for the balance check.
                    rightAnswer = reduce(numerator, denominator)
                End If
                ' Accepts only when the chosen answer balances the sums, e.g. answer 3 with 2x + 1
                ' = x + 4 gives 7 = 7. A fraction such as 1/3 is rounded to 10 places, so the two
                ' sides need only agree to 6. For "infinity", answerValue is never set and stays 0,
                ' so this requires constLeft = constRight, which together with the ratio test above
                ' also forces equal coefficients.
                If IIf(answerType <> "none", Math.Round(answerValue * coeffLeft + constLeft - (answerValue * coeffRight + constRight), 6) = 0, coeffLeft = coeffRight And Math.Round(constLeft / coeffLeft, 10) <> Math.Round(constRight / coeffRight, 10)) Then Exit Do
            End If
        Loop

        ' Each side's terms are shuffled separately; termIndex is resized to that side's term
        ' count.
        For side = 0 To 1
            ' Fills termIndex with 0 to n-1 for the current side's term count.
            For x = 0 To IIf(side = 0, leftTerms.Count - 1, rightTerms.Count - 1)
                ReDim Preserve termIndex(x)
                termIndex(x) = x
            Next

            ' Each pass swaps the entry at position with one at a random slot of the same side.
            For Each position As Integer In termIndex
                ' Rnd() is VB's own generator, separate from random.
                randomIndex = Int(Rnd() * IIf(side = 0, leftTerms.Count, rightTerms.Count))
                temp = termIndex(position)
                termIndex(position) = termIndex(randomIndex)
                termIndex(randomIndex) = temp
            Next
            orderedTerms.Clear()
            ' Rebuilds that side in shuffled order before it is turned into text.
            For x = 0 To IIf(side = 0, leftTerms.Count - 1, rightTerms.Count - 1)
                If side = 0 Then
                    orderedTerms.Add(leftTerms(termIndex(x)))
                Else
                    orderedTerms.Add(rightTerms(termIndex(x)))
                End If
            Next
            If side = 0 Then
                line1 = equationCleaner(orderedTerms, counter)
            Else
                line2 = equationCleaner(orderedTerms, counter)
            End If
        Next
        question = String.Format("{0} = {1}", line1, line2)
        Return question
    End Function
    ''' <summary>
    ''' numberType 1 draws an answer, 2 draws a constant and 3 draws a coefficient, each within its
    ''' own limit from fPreview.
    ''' </summary>
    Private Function getRandom(ByVal numberType As Integer, ByVal questionType As Integer) As Integer
        Dim drawn As Integer
        Select Case numberType
            Case 1
                ' When only positive answers are allowed, zero is excluded and the range is 1 to
                ' maxAnswer; otherwise it is -maxAnswer to maxAnswer, zero included.
                Return IIf(fPreview.positiveAnswers.Checked, random.Next(1, fPreview.maxAnswer.Value + 1), random.Next(-fPreview.maxAnswer.Value, fPreview.maxAnswer.Value + 1))
            Case 2
                ' Only type 1 allows a zero constant; every other type redraws zero.
                If questionType = 1 Then
                    Return random.Next(-fPreview.maxConstant.Value, fPreview.maxConstant.Value + 1)
                Else
                    Do
                        drawn = random.Next(-fPreview.maxConstant.Value, fPreview.maxConstant.Value + 1)
                    Loop While drawn = 0
                End If
                Return drawn
            Case 3
                ' Type 1 always uses coefficient 1; other types reject 0 and 1, so -1 remains
                ' possible.
                If questionType = 1 Then Return 1
                If questionType = 2 Then
                    Do
                        drawn = random.Next(-fPreview.maxCoeff.Value, fPreview.maxCoeff.Value + 1)
                    Loop While drawn = 0 Or drawn = 1
                ElseIf questionType <> 1 Then
                    Do
                        drawn = random.Next(-fPreview.maxCoeff.Value, fPreview.maxCoeff.Value + 1)
                    Loop While drawn = 0 Or drawn = 1
                End If
                Return drawn
        End Select
    End Function

    ''' <summary>
    ''' Looks for the greatest common divisor by counting down from the smaller magnitude. It
    ''' divides both numbers by it and formats the result with "/denominator" left out when that is
    ''' 1. For example, 4 and -6 test 4 and 3 and then find 2, giving "-2/3".
    ''' </summary>
    Private Function reduce(ByVal numerator As Integer, ByVal denominator As Integer) As String
        Dim limit As Integer, answer As String
        limit = IIf(Math.Abs(numerator) > Math.Abs(denominator), Math.Abs(denominator), Math.Abs(numerator))
        For x = limit To 1 Step -1
            If Math.Abs(numerator) Mod x = 0 And Math.Abs(denominator) Mod x = 0 Then
                numerator = numerator / x : denominator = denominator / x
                ' This is true exactly when one number is negative and the other positive, so -4
                ' and -6 give "2/3".
                If (numerator < 0 Or denominator < 0) And (numerator > 0 Or denominator > 0) Then
                    answer = "-" & Math.Abs(numerator) & IIf(Math.Abs(denominator) = 1, "", "/" & Math.Abs(denominator))
                Else
                    answer = Math.Abs(numerator) & IIf(Math.Abs(denominator) = 1, "", "/" & Math.Abs(denominator))
                End If
                Exit For
            End If
            If (numerator < 0 Or denominator < 0) And (numerator > 0 Or denominator > 0) Then
                answer = "-" & Math.Abs(numerator) & IIf(Math.Abs(denominator) = 1, "", "/" & Math.Abs(denominator))
            Else
                answer = Math.Abs(numerator) & IIf(Math.Abs(denominator) = 1, "", "/" & Math.Abs(denominator))
            End If
        Next
        Return answer
    End Function

End Module
