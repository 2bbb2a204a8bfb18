''' <summary>
''' Builds readable equation text from a list of terms, turning the spaces between terms into plus
''' or minus signs and dropping coefficients of 1.
''' </summary>
Module pmEquationCleaner

	Public Function equationCleaner(ByRef equationTerms As ArrayList, ByVal counter As Integer) As String
		Dim n As Integer
		Dim s As String
		For n = 0 To equationTerms.Count - 1 'Convert equations to string format
			s &= equationTerms(n)
		Next
		s = s.Replace(" ", " + ")
		s = s.Replace(" + -", " - ")
		s = s.Replace(" 1" & pmQuesType.variable(counter), " " & pmQuesType.variable(counter))
		s = s.Replace("-1" & pmQuesType.variable(counter), "-" & pmQuesType.variable(counter))
		' Removes the last three characters, which are a trailing " + " when the last term ended
		' in a space.
		s = LTrim(s.Remove(Len(s) - 3, 3))
		s = s.Replace("- 1(", "- (")
		s = s.Replace("-1(", "-(")
		Return s
	End Function
End Module
