Imports System.Diagnostics
Imports Xunit.Sdk

' The tests share the program's modules, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Friend Module Program
    ''' <summary>
    ''' Opens a fresh main window, as the program's start does, with the settings at their defaults.
    ''' </summary>
    Function start() As LinearEquations.fPreview
        With LinearEquations.My.MyProject.Forms
            .fPreview = Nothing
            .fHeader = Nothing
            .fLargePreview = Nothing
        End With
        LinearEquations.My.MySettings.Default.Reset()
        ' As at the program's start, nothing has been generated yet.
        LinearEquations.pmQuesType.totalQuestions = 0
        LinearEquations.pmQuesType.questRepeat.Clear()
        Dim form As LinearEquations.fPreview = LinearEquations.My.MyProject.Forms.fPreview
        form.Show()
        Return form
    End Function

    ''' <summary>
    ''' The text of a PDF file, its pages split by form feeds, as pdftotext reads it.
    ''' </summary>
    Function pdfText(ByVal fileName As String) As String
        Dim info As New ProcessStartInfo("pdftotext", "-layout """ & fileName & """ -")
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        Using reader As Process = Process.Start(info)
            Dim text As String = reader.StandardOutput.ReadToEnd()
            reader.WaitForExit()
            Return text
        End Using
    End Function

    ''' <summary>
    ''' The text with each run of white space made one space, as columns and pages read apart.
    ''' </summary>
    Function squeeze(ByVal text As String) As String
        Return System.Text.RegularExpressions.Regex.Replace(text, "\s+", " ")
    End Function
End Module
