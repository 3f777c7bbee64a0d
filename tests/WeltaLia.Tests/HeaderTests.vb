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
