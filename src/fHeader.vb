' Edits a worksheet header (instructions, title, a checkbox state and a list of standards) and
' keeps them in user settings. The list is loaded from settings when the form loads. Picking a
' standard adds it to the title, trimming the old title when the result would pass the title's
' MaxLength. Pressing OK rebuilds the fPreview panes through createWorksheet and createView if
' questions exist, then hides the form. Both OK and closing the form write the same values back to
' settings.
Imports System.Windows.Forms

Public Class fHeader
    ''' <summary>
    ''' Holds the title as it was before a standard is appended, so it can be trimmed and rebuilt.
    ''' </summary>
    Public oldTitle As String

    ''' <summary>
    ''' Greater than zero when the title plus the standard would pass title.MaxLength; only the
    ''' standard-selection handler sets it.
    ''' </summary>
    Public overlength As Integer

    Private Sub clear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles clear.Click
        newStandard.Text = "Type here to add."
        title.Text = ""
        ' Title is emptied first, so the selection change this raises takes the empty-title
        ' branch.
        stateStandards.SelectedIndex = -1
    End Sub

    Private Sub ok_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ok.Click
        ' The preview is rebuilt only when there are questions; createWorksheet gets a zero-based
        ' page index from the one-based pageNum.
        If fPreview.userViewQuestions.TextLength > 0 Then
            fPreview.questionPreview.Clear()
            fPreview.answerPreview.Clear()
            createWorksheet(fPreview.pageNum.Value - 1)
            fPreview.createView()
        End If

        ' Hiding instead of closing keeps the form's contents for the next time it is shown.
        Me.Hide()

        My.Settings.keepText = instructions.Text
        My.Settings.keepTitle = title.Text
        My.Settings.keepDandP = DandP.CheckState
        ' The stored collection is emptied before refilling so removed standards do not come back.
        My.Settings.comboBoxCollection.Clear()
        Dim itemVar As String
        For Each itemVar In stateStandards.Items
            My.Settings.comboBoxCollection.Add(itemVar)
        Next
        My.Settings.Save()
    End Sub

    Private Sub stateStandards_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles stateStandards.SelectedIndexChanged
        If title.Text = "" Then
            title.Text = stateStandards.SelectedItem
        Else
            oldTitle = title.Text
            title.Text = ""
            ' With MaxLength 50, a 45-character title and a 10-character standard, 55 > 50 gives
            ' 50 - 45 + 10 = 15.
            overlength = IIf(Len(oldTitle) + Len(stateStandards.Text) > title.MaxLength, title.MaxLength - Len(oldTitle) + Len(stateStandards.Text), 0)
            If overlength > 0 Then
                ' With those numbers, Remove(34, 10) drops ten characters before the last one and
                ' then appends a space and the standard, giving 46 characters. A title no longer
                ' than the standard is dropped whole, leaving the standard alone.
                title.Text = LTrim(oldTitle.Remove(Math.Max(Len(oldTitle) - Len(stateStandards.Text) - 1, 0), Math.Min(Len(stateStandards.Text), Len(oldTitle))) & " " & stateStandards.Text)
            Else
                ' Fits within MaxLength, so the old title and the standard are joined with a
                ' space.
                title.Text = oldTitle & " " & stateStandards.SelectedItem
            End If
        End If
    End Sub

    Private Sub header_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim itemVar As String
        For Each itemVar In My.Settings.comboBoxCollection
            stateStandards.Items.Add(itemVar)
        Next
    End Sub

    Private Sub fHeader_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        My.Settings.keepText = instructions.Text
        My.Settings.keepTitle = title.Text
        My.Settings.keepDandP = DandP.CheckState
        My.Settings.comboBoxCollection.Clear()
        Dim itemVar As String
        For Each itemVar In stateStandards.Items
            My.Settings.comboBoxCollection.Add(itemVar)
        Next
        My.Settings.Save()
    End Sub

    Private Sub addStandard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles addStandard.Click
        ' The placeholder text counts as empty input.
        If newStandard.Text = "" Or newStandard.Text = "Type here to add." Then
            MsgBox("You need to enter a standard.")
            newStandard.Focus()
        ElseIf newStandard.Text <> "" And stateStandards.Items.Contains(newStandard.Text) = False Then
            stateStandards.Items.Add(newStandard.Text)
            stateStandards.Refresh()
            newStandard.Text = "Type here to add."
        End If
    End Sub

    Private Sub newStandard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles newStandard.Click
        ' Clicking clears the placeholder, along with any text already typed.
        newStandard.Clear()
    End Sub

    Private Sub RemoveStandardToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RemoveStandardToolStripMenuItem.Click
        Dim removeStandard As MsgBoxResult

        ' At least one standard must stay; with no selection, answering Yes removes nothing.
        If stateStandards.Items.Count > 1 Then
            removeStandard = MsgBox("Are you sure you want to delete this standard?", MsgBoxStyle.YesNo)
            If removeStandard = MsgBoxResult.Yes And stateStandards.SelectedIndex >= 0 Then
                stateStandards.Items.RemoveAt(stateStandards.SelectedIndex)
                stateStandards.Refresh()
                title.Text = ""
            End If
        Else
            MsgBox("You must have one standard/title in the box.")
        End If
    End Sub

    Private Sub instructions_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles instructions.TextChanged
        ' MaxLength keeps this at zero or above; 20 of the 75 characters shows 55.
        instructionCount.Text = instructions.MaxLength - Len(instructions.Text)
    End Sub

    Private Sub title_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles title.TextChanged
        ' Shows the characters left, for example 4 when 46 of 50 are used.
        titleCount.Text = title.MaxLength - Len(title.Text)
    End Sub
End Class
