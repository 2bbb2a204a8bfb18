''' <summary>
''' Maps small integers to display letters. getLetter turns 0 to 3 into A to D, and getVariable
''' turns 1 to 24 into a lowercase variable name. Any other input yields an empty string.
''' </summary>
Module pmGetLetter
    Function getLetter(ByVal x As Integer) As String
        Dim LetterStr As String = ""
        Select Case x
            Case 0
                LetterStr = "A"
            Case 1
                LetterStr = "B"
            Case 2
                LetterStr = "C"
            Case 3
                LetterStr = "D"
        End Select
        Return LetterStr
    End Function

    ''' <summary>
    ''' Counts up the alphabet from z at 1 to a at 24, skipping l and o, so 24 letters fit the
    ''' range.
    ''' </summary>
    Function getVariable(ByVal number As Integer) As String
        Dim xStr As String = ""
        Select Case number
            Case 24 : xStr = "a"
            Case 23 : xStr = "b"
            Case 22 : xStr = "c"
            Case 21 : xStr = "d"
            Case 20 : xStr = "e"
            Case 19 : xStr = "f"
            Case 18 : xStr = "g"
            Case 17 : xStr = "h"
            Case 16 : xStr = "i"
            Case 15 : xStr = "j"
            Case 14 : xStr = "k"
            Case 13 : xStr = "m"
            Case 12 : xStr = "n"
            Case 11 : xStr = "p"
            Case 10 : xStr = "q"
            Case 9 : xStr = "r"
            Case 8 : xStr = "s"
            Case 7 : xStr = "t"
            Case 6 : xStr = "u"
            Case 5 : xStr = "v"
            Case 4 : xStr = "w"
            Case 3 : xStr = "x"
            Case 2 : xStr = "y"
            Case 1 : xStr = "z"
        End Select
        Return xStr
    End Function


End Module
