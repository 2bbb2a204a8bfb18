''' <summary>
''' Writes one worksheet, chosen by formNumber, into the preview's question box, and its answer key
''' into the answer box, using settings read from fHeader and fPreview. It first writes the name or
''' date line and the optional title and instructions. It then works out the page count and how many
''' problems the first page holds, both of which depend on which header parts are present. Each page
''' lays its problems out in rows of two columns, and blank lines with font sizes set in points
''' space the rows down the page.
''' </summary>
Module pmCreateForm
'This module creates worksheets and answer forms
	Public questionsRemaining As Integer
	Public totalPages As Integer
	Public Sub createWorksheet(ByVal formNumber As Integer)
		Dim firstProblem, firstPageLines, k, pointsUsed, gapPoints, rowLines, numCount, colCount, leftNum, rightNum, row, answerNum, pageLines, page As Integer
		Dim noTitle, noInstruct As Boolean
		noTitle = IIf(fHeader.title.Text = "", True, False)
		noInstruct = IIf(fHeader.instructions.Text = "", True, False)
		With fPreview
			' Lines per page are 56 when saveOneOnly is enabled and 60 otherwise; header lines are
			' subtracted from this to give firstPageLines.
			pageLines = IIf(.saveOneOnly.Enabled = True, 56, 60)
			rowLines = IIf(.multChoice.Checked = True, 6, 1) 'rowLines = the lines one row of problems takes
			If fHeader.DandP.Checked = True Then
				.questionPreview.AppendText("Date:___/___/______    Period:___" & Space(9) & "Name:______________________" & vbLf & vbLf)
			Else
				.questionPreview.AppendText(Space(45) & "Name:______________________" & vbLf & vbLf)
			End If
			' Pads by 37 minus half the title length so the title is centred near column 37; a
			' 10-character title gets 32 spaces.
			If noTitle = False Then .questionPreview.AppendText(Space(37 - Len(fHeader.title.Text) / 2) & fHeader.title.Text & vbLf & vbLf)
			If noInstruct = False Then .questionPreview.AppendText(fHeader.instructions.Text & vbLf & vbLf)
			' Exactly one of title and instructions is present, so the header takes four lines and
			' firstPageLines is pageLines minus 4.
			If (noTitle = False And noInstruct = True) Or (noInstruct = False And noTitle = True) Then
				If .problemsPerPage.Value = .problemsPerPage.Maximum Then
					' At the maximum per-page setting, multiple choice fits two fewer problems on
					' the first page. Example: 25 questions, maximum 20, multiple choice: the
					' first page holds 18, and 26 is more than 18, so pages = Ceiling((25 - 18) /
					' 20) + 1 = 2.
					totalPages = IIf(pmQuesType.totalQuestions + IIf(pmQuesType.totalQuestions Mod 2 = 0, 0, 1) <= .problemsPerPage.Value - IIf(.multChoice.Checked = True, 2, 0), 1, Math.Ceiling((pmQuesType.totalQuestions - (.problemsPerPage.Value - IIf(.multChoice.Checked = True, 2, 0))) / .problemsPerPage.Value) + 1)
				Else
					' An odd count is first rounded up to even, so 25 questions at 10 per page
					' gives Ceiling(26 / 10) = 3 pages.
					totalPages = Math.Ceiling((pmQuesType.totalQuestions + IIf(pmQuesType.totalQuestions Mod 2 = 0, 0, 1)) / .problemsPerPage.Value)
				End If
				firstPageLines = pageLines - 4
				If totalPages = 1 Then
					' numCount is the first page's problem count, kept even so it splits into two
					' equal columns; 7 questions become 8.
					numCount = IIf(pmQuesType.totalQuestions Mod 2 = 0, pmQuesType.totalQuestions, pmQuesType.totalQuestions + 1)
				Else
					numCount = IIf(.problemsPerPage.Value = .problemsPerPage.Maximum, .problemsPerPage.Value - IIf(.multChoice.Checked = True, 2, 0), .problemsPerPage.Value)
				End If
			ElseIf noTitle = True And noInstruct = True Then
				If .problemsPerPage.Value = .problemsPerPage.Maximum Then
					totalPages = IIf(pmQuesType.totalQuestions + IIf(pmQuesType.totalQuestions Mod 2 = 0, 0, 1) <= .problemsPerPage.Value, 1, Math.Ceiling(pmQuesType.totalQuestions / .problemsPerPage.Maximum))
				Else
					totalPages = Math.Ceiling((pmQuesType.totalQuestions + IIf(pmQuesType.totalQuestions Mod 2 = 0, 0, 1)) / .problemsPerPage.Value)
				End If
				firstPageLines = pageLines - 2 'The field firstPageLines accounts for when values will need to be more concise to fit the questions on the page.
				If totalPages = 1 Then
					numCount = IIf(pmQuesType.totalQuestions Mod 2 = 0, pmQuesType.totalQuestions, pmQuesType.totalQuestions + 1)
				Else
					numCount = .problemsPerPage.Value
				End If
			ElseIf noTitle = False And noInstruct = False Then
				If .problemsPerPage.Value = .problemsPerPage.Maximum Then
					totalPages = IIf(pmQuesType.totalQuestions + IIf(pmQuesType.totalQuestions Mod 2 = 0, 0, 1) <= .problemsPerPage.Value - IIf(.multChoice.Checked = True, 2, 0), 1, Math.Ceiling((pmQuesType.totalQuestions - (.problemsPerPage.Value - IIf(.multChoice.Checked = True, 2, 0))) / .problemsPerPage.Value) + 1)
				Else
					totalPages = Math.Ceiling((pmQuesType.totalQuestions + IIf(pmQuesType.totalQuestions Mod 2 = 0, 0, 1)) / .problemsPerPage.Value)
				End If
				' The title and the instructions each take a line and a blank, which with the name
				' line leaves pageLines minus 6, or 54 when pageLines is 60.
				firstPageLines = pageLines - 6
				If totalPages = 1 Then
					numCount = IIf(pmQuesType.totalQuestions Mod 2 = 0, pmQuesType.totalQuestions, pmQuesType.totalQuestions + 1)
				Else
					numCount = IIf(.problemsPerPage.Value = .problemsPerPage.Maximum, .problemsPerPage.Value - IIf(.multChoice.Checked = True, 2, 0), .problemsPerPage.Value)
				End If
			End If
			For page = 1 To totalPages
				pointsUsed = 0
				'Number of questions remaining for new page
				questionsRemaining = pmQuesType.totalQuestions - firstProblem
				If page = 1 And ((noTitle = False And noInstruct = True) Or (noInstruct = False And noTitle = True)) Then
					colCount = numCount / 2
					' Header lines are counted at 12 points each, so the final filler line on the
					' page accounts for them.
					pointsUsed = 12 * IIf(.saveOneOnly.Enabled = True, 4, 2)
				ElseIf page = 1 And (noTitle = False And noInstruct = False) Then
					colCount = numCount / 2
					pointsUsed = 12 * IIf(.saveOneOnly.Enabled = True, 6, 4)
				Else
					If questionsRemaining / .problemsPerPage.Value >= 1 Then
						colCount = .problemsPerPage.Value / 2
						pointsUsed = 0
					Else
						' A short last page gives its remaining problems half as many rows,
						' rounded up: 7 remaining gives 4 rows, and the last row has one problem.
						colCount = IIf(questionsRemaining Mod 2 <> 0, (questionsRemaining + 1) / 2, questionsRemaining / 2)
						pointsUsed = 0
					End If
				End If
				If totalPages = 1 Then
					If pmQuesType.totalQuestions Mod 2 = 0 Then
						' gapPoints is the free lines per row times 12 points. Example:
						' firstPageLines 54, 10 questions, rowLines 1 gives (54 - 5) / 5 * 12 =
						' 117.6, truncated to 117, and pointsUsed grows by 5 * 12 + 117 * 4 = 528.
						gapPoints = Math.Truncate(((firstPageLines - (pmQuesType.totalQuestions / 2 * rowLines)) / (pmQuesType.totalQuestions / 2)) * 12)
						' pointsUsed tracks the points used on the page, so the last gap can be sized
						' to fill it.
						pointsUsed += (pmQuesType.totalQuestions / 2 * 12 * rowLines) + (gapPoints * ((pmQuesType.totalQuestions / 2) - 1))
					Else
						gapPoints = Math.Truncate(((firstPageLines - ((pmQuesType.totalQuestions + 1) / 2 * rowLines)) / ((pmQuesType.totalQuestions + 1) / 2)) * 12)
						pointsUsed += ((pmQuesType.totalQuestions + 1) / 2 * 12 * rowLines) + (gapPoints * (((pmQuesType.totalQuestions + 1) / 2) - 1))
					End If
				ElseIf page = 1 Then
					gapPoints = Math.Truncate(((firstPageLines - (numCount / 2 * rowLines)) / (numCount / 2)) * 12)
					pointsUsed += (numCount / 2 * 12 * rowLines) + (gapPoints * ((numCount / 2) - 1))
				Else
					' Later pages size the gap from the full pageLines and the full per-page
					' count, so a short last page keeps the same spacing as the other pages.
					gapPoints = Math.Truncate(((pageLines - (.problemsPerPage.Value / 2 * rowLines)) / (.problemsPerPage.Value / 2)) * 12)
					If questionsRemaining > .problemsPerPage.Value Then
						pointsUsed += (.problemsPerPage.Value / 2 * 12 * rowLines) + (gapPoints * ((.problemsPerPage.Value / 2) - 1))
					Else
						pointsUsed += IIf(questionsRemaining Mod 2 = 0, (questionsRemaining / 2 * 12 * rowLines) + (gapPoints * ((questionsRemaining / 2) - 1)), (((questionsRemaining + 1) / 2 * 12 * rowLines) + (gapPoints * (((questionsRemaining + 1) / 2) - 1))))
					End If
				End If
				' Each separator line between rows is one 12-point line, so the gap shrinks by
				' that amount.
				If .separator.Checked = True Then gapPoints = gapPoints - 12
				'This loop displays the problems of the page in two columns, including the blank spaces left on
				'the Page
				For k = firstProblem To (firstProblem + colCount) - 1
					' With vertical numbering, the left column runs down from firstProblem and the
					' right column starts colCount later; 5 rows give left 0 to 4 and right 5 to
					' 9. Otherwise row keeps counting across pages, which pairs 0 with 1, 2 with
					' 3, and so on.
					leftNum = IIf(.verticalNumbering.Checked = True, k, 2 * row)
					rightNum = IIf(.verticalNumbering.Checked = True, k + colCount, 2 * row + 1)
					' On the last page, when an odd number of problems is left, the final row has
					' no right-hand problem, so only the left problem and its choices are written.
					If k = (firstProblem + colCount) - 1 And questionsRemaining Mod 2 <> 0 And page = totalPages Then
						' Numbers below 10 get a leading space so their periods line up with those
						' of two-digit numbers.
						.questionPreview.AppendText(IIf((leftNum + 1) < 10, " ", "") & (leftNum + 1) & "." & Space(1) & wsQues(formNumber)(leftNum) & IIf(fPreview.multChoice.Checked = True, vbLf & vbLf, vbLf))
						If .multChoice.Checked = True Then
							.questionPreview.AppendText(Space(3) & "[A] " & wsAnswerPos(formNumber)(leftNum)(0) & vbLf)
							.questionPreview.AppendText(Space(3) & "[B] " & wsAnswerPos(formNumber)(leftNum)(1) & vbLf)
							.questionPreview.AppendText(Space(3) & "[C] " & wsAnswerPos(formNumber)(leftNum)(2) & vbLf)
							.questionPreview.AppendText(Space(3) & "[D] " & wsAnswerPos(formNumber)(leftNum)(3) & vbLf)
						End If
					Else
						'If all else fails, this code will run--the most complicated part
						' A level 3 question can run past 36 characters; one space still parts it from the
						' right column.
						.questionPreview.AppendText(IIf((leftNum + 1) < 10, " ", "") & (leftNum + 1) & "." & Space(1) & wsQues(formNumber)(leftNum) & Space(Math.Max(36 - Len(wsQues(formNumber)(leftNum)), 1)) & (IIf((rightNum + 1) < 10, " ", "") & (rightNum + 1) & "." & Space(1) & wsQues(formNumber)(rightNum)) & IIf(.multChoice.Checked = True, vbLf & vbLf, vbLf))
						If fPreview.multChoice.Checked = True Then
							.questionPreview.AppendText(Space(3) & "[A] " & wsAnswerPos(formNumber)(leftNum)(0) & Space(36 - Len(wsAnswerPos(formNumber)(leftNum)(0))) & "[A] " & wsAnswerPos(formNumber)(rightNum)(0) & vbLf)
							.questionPreview.AppendText(Space(3) & "[B] " & wsAnswerPos(formNumber)(leftNum)(1) & Space(36 - Len(wsAnswerPos(formNumber)(leftNum)(1))) & "[B] " & wsAnswerPos(formNumber)(rightNum)(1) & vbLf)
							.questionPreview.AppendText(Space(3) & "[C] " & wsAnswerPos(formNumber)(leftNum)(2) & Space(36 - Len(wsAnswerPos(formNumber)(leftNum)(2))) & "[C] " & wsAnswerPos(formNumber)(rightNum)(2) & vbLf)
							.questionPreview.AppendText(Space(3) & "[D] " & wsAnswerPos(formNumber)(leftNum)(3) & Space(36 - Len(wsAnswerPos(formNumber)(leftNum)(3))) & "[D] " & wsAnswerPos(formNumber)(rightNum)(3) & vbLf)
						End If
					End If
					If k < (firstProblem + colCount) - 1 Then
						.questionPreview.AppendText(vbLf)
						' The newline just added is selected and its font set to gapPoints, so
						' that one blank line is as tall as the gap between rows.
						.questionPreview.Select(.questionPreview.TextLength - 1, 1)
						.questionPreview.SelectionFont = New Font(.questionPreview.Font.FontFamily, gapPoints)
					' After the last row, when saveOneOnly is disabled, a blank line of 721 minus
					' pointsUsed points fills out the page.
					ElseIf .saveOneOnly.Enabled = False Then
						.questionPreview.AppendText(vbLf)
						.questionPreview.Select(.questionPreview.TextLength - 1, 1)
						.questionPreview.SelectionFont = New Font(.questionPreview.Font.FontFamily, 721 - pointsUsed)
					End If
					' Text appended after a gap keeps the box's own font, not the gap's.
					.questionPreview.Select(.questionPreview.TextLength, 0) : .questionPreview.SelectionFont = .questionPreview.Font
					If .separator.Checked = True And k < (firstProblem + colCount) - 1 Then
						.questionPreview.AppendText("_______________________________________________________________________" & vbLf)
					End If
					row = row + 1
				Next
				' After the loop k is one past its end, so firstProblem moves ahead by two
				' columns' worth.
				firstProblem = colCount + k
				' A form feed ends each page when saveOneOnly is enabled.
				If .saveOneOnly.Enabled = True Then .questionPreview.AppendText(vbFormFeed)
				If totalPages = 1 Then .questionPreview.AppendText(IIf(.separator.Checked = True, vbLf & vbLf, vbLf))
				' A dashed divider marks each page break when generateForms is disabled.
				If .generateForms.Enabled = False And page < totalPages Then .questionPreview.AppendText("------------------------------------------------------------------------" & vbLf)
			Next
			.questionPreview.Select(0, 0)
			' The answer key has one line per question: the choice letter for multiple choice,
			' otherwise the answer itself.
			For answerNum = 0 To pmQuesType.totalQuestions - 1
				If .multChoice.Checked = True Then
					.answerPreview.Text &= IIf((answerNum + 1) < 10, " ", "") & (answerNum + 1) & ". " & wsLetter(formNumber)(answerNum) & vbLf
				Else
					.answerPreview.Text &= IIf((answerNum + 1) < 10, " ", "") & (answerNum + 1) & ". " & wsAns(formNumber)(answerNum) & vbLf
				End If
			Next
		End With
	End Sub
End Module
