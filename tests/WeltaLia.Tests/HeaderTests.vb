Public Class HeaderTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        UI.Reset()
    End Sub

    Private Function OpenHeader() As frmWellHeader
        UI.Choose("HeaderToolStripMenuItem_Click")
        Return Application.OpenForms.OfType(Of frmWellHeader).Single
    End Function

    ''' <summary>
    ''' Edit>Header: values typed on two pages and on cores 1 and 2 are in the header after OK and
    ''' come back after Save, reopen and Edit>Header; a core depth past the well is marked.
    ''' </summary>
    <Fact>
    Public Sub HeaderKeepsEachPageAndEachCore()
        Dim Folder As String = UI.TempFolder
        Dim Main As Form1 = UI.NewWell(Folder)
        Dim Header As IControlLookUp = CType(UI.GetField(Main, "Header"), IControlLookUp)
        Dim Form As frmWellHeader = OpenHeader()

        Form.txtWellname.Text = "Test 1"
        Form.TabGPHeader.SelectedTab = Form.TabPage10
        Form.UsrRegexControl9.Text = "2010"
        Form.cmbCoreNo.SelectedIndex = 1
        Form.UsrRegexControl9.Text = "2300"
        ' Keys typed in the latitude and longitude degrees: a key goes in at the caret, Delete
        ' takes the character after it, or the selection alone, and leaves the clipboard be.
        Form.TabGPHeader.SelectedTab = Form.TabPage2
        Clipboard.SetText("kept")
        For Each Typed In {Tuple.Create(Form.UsrRegexControl1, "9 Home 1"), Tuple.Create(Form.UsrRegexControl6, "1 2 3 Home Delete End shift+Left Delete")}
            Form.Activate()
            Application.DoEvents()
            Typed.Item1.Controls(0).Focus()
            Dim Typing As Process = Process.Start("xdotool", "windowfocus --sync " & Form.Handle.ToString & " key --delay 100 " & Typed.Item2)
            Do Until Typing.HasExited
                Application.DoEvents()
            Loop
            Application.DoEvents()
        Next
        Assert.Equal("19", Form.UsrRegexControl1.Text)
        Assert.Equal("2", Form.UsrRegexControl6.Text)
        Assert.Equal("kept", Clipboard.GetText)
        UI.Click(Form.btnOK)
        Assert.Equal("Test 1", Header.Item("txtWellName"))
        Assert.Equal("2010", Header.Item("txtCoreFrom1"))
        Assert.Equal("2300", Header.Item("txtCoreFrom2"))

        UI.Choose("SaveToolStripMenuItem_Click")
        UI.Reset()
        Main = UI.MainForm
        UI.CallMember(Main, "OpenFile", IO.Path.Combine(Folder, "well.hbin"))
        Form = OpenHeader()
        Assert.Equal("Test 1", Form.txtWellname.Text)
        Form.TabGPHeader.SelectedTab = Form.TabPage10
        Assert.Equal("2010", Form.UsrRegexControl9.Text)
        Assert.Equal(Color.White, Form.UsrRegexControl9.SignalError)
        Form.cmbCoreNo.SelectedIndex = 1
        Assert.Equal("2300", Form.UsrRegexControl9.Text)
        Assert.NotEqual(Color.White, Form.UsrRegexControl9.SignalError)
        UI.Click(Form.btnCancel)
        Assert.True(Form.IsDisposed)
    End Sub

End Class
