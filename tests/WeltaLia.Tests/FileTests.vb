Public Class FileTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        UI.Reset()
    End Sub

    ''' <summary>
    ''' File>New through frmGetTemplate, as Form1 runs it.
    ''' </summary>
    Private Function NewWell(ByVal Folder As String, ByVal Name As String) As Form1
        Dim Main As Form1 = UI.MainForm
        UI.OnShown(Of frmGetTemplate)(Sub(D)
                                          D.txtTemplate.Text = UI.DataPath("Templates/Batch.HTGP")
                                          D.txtStartDepth.Text = "2000"
                                          D.txtEndDepth.Text = "2200"
                                          D.txtProjectFile.Text = IO.Path.Combine(Folder, Name)
                                          UI.Click(D.btnOK)
                                      End Sub)
        UI.Choose("NewToolStripMenuItem_Click")
        Return Main
    End Function

    <Fact>
    Public Sub NewWellTakesTheTemplatesTracksOverTheChosenDepths()
        Dim Folder As String = UI.TempFolder
        Dim Main As Form1 = NewWell(Folder, "well")
        Dim MaxDepth, MinDepth As Double
        Dim Tracks As clsTrackObject = CType(UI.GetField(Main, "AllTracks"), clsTrackObject)

        Assert.True(IO.File.Exists(IO.Path.Combine(Folder, "well.hbin")))
        Tracks.FindDepthLimits(MinDepth, MaxDepth)
        Assert.Equal(2000.0, MinDepth)
        Assert.Equal(2200.0, MaxDepth)
        Assert.Equal(3, Tracks.AllTrackItems.Count(Function(T) T IsNot Nothing))
    End Sub

End Class
