''' <summary>
''' The jobs that open Word or Excel, through the Office stand-in, whose console lines are read.
''' </summary>
Public Class OfficeTests
    Implements IDisposable

    Private ReadOnly Output As New IO.StringWriter
    Private ReadOnly Previous As IO.TextWriter = Console.Out

    Public Sub New()
        Console.SetOut(Output)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Console.SetOut(Previous)
        UI.Reset()
    End Sub

    ''' <summary>
    ''' Edit>Wellfile copies the blank beside the well once and opens the copy in Word.
    ''' </summary>
    <Fact>
    Public Sub WellfileCopiesTheBlankBesideTheWellAndOpensIt()
        Dim Folder As String = UI.TempFolder
        UI.NewWell(Folder)
        UI.Choose("WellfileToolStripMenuItem_Click")
        Dim Copy As String = IO.Path.Combine(Folder, "Blanks", "WellFile.doc")
        Assert.Equal(IO.File.ReadAllText(UI.DataPath("Blanks/WellFile.doc")), IO.File.ReadAllText(Copy))
        Assert.Contains("Word stand-in: opened " & Folder & "\Blanks\WellFile.doc", Output.ToString)
        Assert.Contains("Word stand-in: Visible = True", Output.ToString)
    End Sub

    ''' <summary>
    ''' Help>GP opens the manual beside the program in Word.
    ''' </summary>
    <Fact>
    Public Sub HelpOpensTheManual()
        UI.Choose("GPToolStripMenuItem_Click")
        Assert.Contains("Word stand-in: opened " & UI.DataPath("") & "\Manual\Manual.doc", Output.ToString.Replace(UI.DataPath("") & "/\", UI.DataPath("") & "\"))
    End Sub

    ''' <summary>
    ''' Edit>Morning Report: No picks the fax blank, copied under Reports beside the well with the
    ''' date in its name, and opened in Excel.
    ''' </summary>
    <Fact>
    Public Sub MorningReportCopiesTheChosenBlankAndOpensIt()
        Dim Folder As String = UI.TempFolder
        UI.NewWell(Folder)
        UI.Answers.Enqueue(DialogResult.No)
        UI.Choose("MorningReportToolStripMenuItem_Click")
        Assert.Equal("Do you want a hub report?", UI.Messages.Single)
        Dim Report As String = IO.Directory.GetFiles(IO.Path.Combine(Folder, "Reports")).Single
        Assert.StartsWith("Report" & Now.Day & "-" & Now.Month & "-" & Now.Year & " ", IO.Path.GetFileName(Report))
        Assert.EndsWith(".blank.fax.xls", Report)
        Assert.Contains("Excel stand-in: opened ", Output.ToString)
    End Sub

    ''' <summary>
    ''' File>Import>Survey Data with a well file: the survey rows go into the document's second
    ''' table below its two heading rows, and the document is saved where the user says. The
    ''' code reaches row (lines - 3) of that table, so a survey has at least five lines.
    ''' </summary>
    <Fact>
    Public Sub SurveyRowsGoIntoTheWellFile()
        Dim Folder As String = UI.TempFolder
        UI.NewWell(Folder)
        Dim Survey As String = IO.Path.Combine(Folder, "survey.txt")
        IO.File.WriteAllText(Survey, String.Join(vbCrLf, {"2010 1.5 45 2009.9", "2050 2.5 46 2049.8", "2090 3 47 2089.7", "2120 3 47 2119.6", "2150 3 47 2149.5", "2180 3 47 2179.4", ""}))
        Dim Saved As String = IO.Path.Combine(Folder, "wellfile.doc")
        Dim Form As frmImportSurvey = ImportTests.SurveyForm(Survey)
        UI.OnDialog(Of OpenFileDialog)(Sub(F) F.FileName = UI.DataPath("Blanks/WellFile.doc"))
        UI.Click(Form.btnSelectWellFile)
        UI.Answers.Enqueue(DialogResult.Yes)
        UI.OnDialog(Of SaveFileDialog)(Sub(F) F.FileName = Saved)
        UI.Click(Form.btnImport)
        Assert.Equal("Do you want to save this wellfile?", UI.Messages.Single)
        Dim Lines() As String = IO.File.ReadAllLines(Saved)
        Dim Heading As Integer = Array.IndexOf(Lines, "m" & vbTab & "deg" & vbTab & "deg" & vbTab & "m" & vbTab & "m" & vbTab & "m" & vbTab & "m" & vbTab & "deg/30m")
        Assert.Equal("2010" & vbTab & "1.5" & vbTab & "45" & vbTab & "2009.9" & vbTab & vbTab & vbTab & vbTab, Lines(Heading + 1))
        Assert.Equal("2050" & vbTab & "2.5" & vbTab & "46" & vbTab & "2049.8" & vbTab & vbTab & vbTab & vbTab, Lines(Heading + 2))
        Assert.Equal(6, UI.Labels("LINEARTRACK").Length)
        UI.Click(Form.btnCancel)
    End Sub

End Class
