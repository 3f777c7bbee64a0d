Imports System.Reflection

''' <summary>
''' Drives the program as a user would: the main window is the program's own default Form1,
''' dialogs that a handler shows modally are answered from a timer while they show, and
''' message boxes are recorded and answered.
''' </summary>
Friend Module UI

    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Answers As New Queue(Of DialogResult)
    Public ReadOnly Inputs As New Queue(Of String)
    Private ReadOnly Pending As New List(Of KeyValuePair(Of Type, Action(Of Form)))
    <ThreadStatic> Private Watcher As Timer
    Private ReadOnly Acting As New List(Of Form)
    Private ReadOnly DisabledTicks As New Dictionary(Of Form, Integer)

    ''' <summary>
    ''' The program's main window, shown so that its Load has run.
    ''' </summary>
    Public Function MainForm() As Form1
        Dim Main As Form1 = WeltaLia.My.MyProject.Forms.Form1
        If Not Main.Visible Then Main.Show()
        Application.DoEvents()
        If Watcher Is Nothing Then
            ' As the application framework starts the program: its text rendering, then Startup.
            Application.SetCompatibleTextRenderingDefault(CBool(CallMember(WeltaLia.My.MyProject.Application, "get_UseCompatibleTextRendering")))
            CallMember(WeltaLia.My.MyProject.Application, "MyApplication_Startup", Nothing, Nothing)
            Watcher = New Timer With {.Interval = 40}
            AddHandler Watcher.Tick, AddressOf Watch
            Watcher.Start()
        End If
        Return Main
    End Function

    ''' <summary>
    ''' Closes every window and forgets the default instances, so the next test starts anew.
    ''' </summary>
    Public Sub Reset()
        For Each OpenForm As Form In Application.OpenForms.Cast(Of Form).ToList
            OpenForm.Dispose()
        Next
        For Each Member As PropertyInfo In WeltaLia.My.MyProject.Forms.GetType.GetProperties
            If Member.CanWrite Then Member.SetValue(WeltaLia.My.MyProject.Forms, Nothing, Nothing)
        Next
        Messages.Clear()
        Answers.Clear()
        Inputs.Clear()
        Pending.Clear()
        Acting.Clear()
        DisabledTicks.Clear()
    End Sub

    ''' <summary>
    ''' File>New through frmGetTemplate from a template (the shipped Batch one, or Data/Full.HTGP
    ''' with every kind of track), 2000 to 2200, saved as well.hbin in Folder.
    ''' </summary>
    Public Function NewWell(ByVal Folder As String, Optional ByVal Template As String = "Templates/Batch.HTGP") As Form1
        Dim Main As Form1 = MainForm()
        OnShown(Of frmGetTemplate)(Sub(D)
                                       D.txtTemplate.Text = DataPath(Template)
                                       D.txtStartDepth.Text = "2000"
                                       D.txtEndDepth.Text = "2200"
                                       D.txtProjectFile.Text = IO.Path.Combine(Folder, "well")
                                       Click(D.btnOK)
                                   End Sub)
        Choose("NewToolStripMenuItem_Click")
        Return Main
    End Function

    ''' <summary>
    ''' The open well's tracks.
    ''' </summary>
    Public Function Tracks() As clsTrackObject
        Return CType(GetField(MainForm, "AllTracks"), clsTrackObject)
    End Function

    Public Function Curve(ByVal Name As String) As clsDataCurve
        Return Tracks.AllDataCurves.First(Function(C) C IsNot Nothing AndAlso C.DataName = Name)
    End Function

    Public Function Track(ByVal Name As String) As clsTrackItem
        Return Tracks.AllTrackItems.First(Function(T) T IsNot Nothing AndAlso T.Name = Name)
    End Function

    ''' <summary>
    ''' The tracks drawn onto a bitmap as the plot draws them, from StartDepth at the left edge,
    ''' at a zoom in percent.
    ''' </summary>
    Public Function Plot(ByVal StartDepth As Double, Optional ByVal Zoom As Double = 100) As Bitmap
        Dim Picture As New Bitmap(CInt(12 * Zoom), CInt(7 * Zoom))
        Dim Output As New clsGraphicOutput(Graphics.FromImage(Picture))
        Output.Clear()
        Output.Scale = Zoom
        Output.DrawingUnits = GraphicsUnit.Inch
        Tracks.Item("Rndr_startdepth") = StartDepth
        Tracks.Item("Rndr_stopdepth") = StartDepth + 50
        Tracks.Item("Rndr_Scale") = Zoom
        Tracks.Item("Rndr_Trans_Y") = 0
        Tracks.Render(Output, 0)
        Return Picture
    End Function

    ''' <summary>
    ''' A mouse event on the plot at a depth and at a position across the tracks (inches from the
    ''' top of the plot), through Form1's PictureBox1 handlers: "Down", "Move" or "Up", or "Click",
    ''' a press and release that arrive together, so that mono paints only after both.
    ''' </summary>
    Public Sub Mouse(ByVal Kind As String, ByVal Depth As Double, ByVal Across As Double, Optional ByVal Button As MouseButtons = MouseButtons.Left)
        Dim Main As Form1 = MainForm()
        Dim Dpi As Double = CDbl(GetField(Main, "DPIy"))
        Dim Zoom As Double = Val(Main.txtZoom.Text) / 100
        Dim Unit As Double = CDbl(Tracks.AllTrackItems(0)("UnitHeight"))
        Dim X As Integer = CInt((Depth / Tracks.StepSize - Main.HScrollBar1.Value) * Dpi * Unit * Zoom)
        Dim Y As Integer = CInt((Across - Main.VScrollBar1.Value * 0.1) * Dpi * Zoom)
        If Y < 0 Or Y > Main.PictureBox1.Height Then
            ' Scrolled as a user scrolls to reach a track below the window.
            Main.VScrollBar1.Value = CInt(Fix((Across - 0.5) * 10))
            Repaint()
            Y = CInt((Across - Main.VScrollBar1.Value * 0.1) * Dpi * Zoom)
        End If
        For Each Part As String In If(Kind = "Click", {"Down", "Up"}, {Kind})
            CallMember(Main, "PictureBox1_Mouse" & Part, Main.PictureBox1, New MouseEventArgs(Button, 1, X, Y, 0))
        Next
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Paints the plot now, as the window does; lithology sections come from this paint.
    ''' </summary>
    Public Sub Repaint()
        MainForm.UpdateScreen()
        MainForm.PictureBox1.Refresh()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The open well's text labels of a track.
    ''' </summary>
    Public Function Labels(ByVal TrackName As String) As clsTextItem()
        Dim TextObject As clsTextObject = CType(Track(TrackName)("objText"), clsTextObject)
        If TextObject Is Nothing Then Return New clsTextItem() {}
        Return If(TextObject.RenderToLabel(0, 99999), New clsTextItem() {})
    End Function

    ''' <summary>
    ''' Whether the plot shows the label of this text with its text drawn: dark pixels within its
    ''' box, as the screen shows it.
    ''' </summary>
    Public Function LabelShowsText(ByVal Text As String) As Boolean
        Repaint()
        Dim Shown As Label = MainForm.PictureBox1.Controls.OfType(Of Label).First(Function(L) L.Text.Trim = Text)
        Dim Inside As New Bitmap(Shown.ClientSize.Width - 2, Shown.ClientSize.Height - 2)
        Graphics.FromImage(Inside).CopyFromScreen(Shown.PointToScreen(New Point(1, 1)), Point.Empty, Inside.Size)
        Return Enumerable.Range(0, Inside.Width * Inside.Height).Count(Function(I) Inside.GetPixel(I Mod Inside.Width, I \ Inside.Width).GetBrightness < 0.5) > 100
    End Function

    ''' <summary>
    ''' Act runs once on the first form of type T shown as a dialog.
    ''' </summary>
    Public Sub OnShown(Of T As Form)(ByVal Act As Action(Of T))
        Pending.Add(New KeyValuePair(Of Type, Action(Of Form))(GetType(T), Sub(F As Form) Act(CType(F, T))))
    End Sub

    ''' <summary>
    ''' Act sets the answer on the next file, folder or colour dialog, which then closes with OK.
    ''' </summary>
    Public Sub OnDialog(Of T As CommonDialog)(ByVal Act As Action(Of T))
        Pending.Add(New KeyValuePair(Of Type, Action(Of Form))(GetType(CommonDialog), Sub(F As Form) Act(CType(GetField(F, "owner"), T))))
    End Sub

    Private Sub Watch(ByVal sender As Object, ByVal e As EventArgs)
        For Each OpenForm As Form In Application.OpenForms.Cast(Of Form).ToList
            If Not OpenForm.Visible Then Continue For
            If OpenForm.GetType.Name = "MessageBoxForm" Then
                Messages.Add(CStr(GetField(OpenForm, "msgbox_text")))
                OpenForm.DialogResult = If(Answers.Count > 0, Answers.Dequeue, DialogResult.OK)
                Exit Sub
            End If
            If OpenForm.GetType.Name = "ThreadExceptionDialog" Then
                ' An exception the program left unhandled: noted, and the program goes on.
                Messages.Add(String.Join(" ", OpenForm.Controls.OfType(Of TextBox).Select(Function(T) T.Text)))
                Console.WriteLine(Messages.Last)
                OpenForm.DialogResult = DialogResult.Ignore
                Exit Sub
            End If
            If OpenForm.GetType Is GetType(Form) AndAlso Inputs.Count > 0 Then
                ' InputBox: its box takes the answer and OK closes it.
                OpenForm.Controls.OfType(Of TextBox).Single.Text = Inputs.Dequeue
                Click(OpenForm.Controls.OfType(Of Button).First(Function(B) B.Text = "OK"))
                Exit Sub
            End If
            For Each Item In Pending.ToList
                If Item.Key Is GetType(CommonDialog) AndAlso OpenForm.GetType.Name = "DialogForm" Then
                    ' A file, folder or colour dialog: the action answers the dialog itself.
                    Pending.Remove(Item)
                    Item.Value.Invoke(OpenForm)
                    Dim Owner As Object = GetField(OpenForm, "owner")
                    If TypeOf Owner Is FileDialog Then
                        ' A file dialog takes its name from the name box when Open or Save is pressed.
                        CType(GetField(Owner, "fileNameComboBox"), Control).Text = CType(Owner, FileDialog).FileName
                        Click(CType(GetField(Owner, "openSaveButton"), Control))
                    Else
                        OpenForm.DialogResult = DialogResult.OK
                    End If
                    Exit Sub
                End If
                If Item.Key.IsInstanceOfType(OpenForm) AndAlso OpenForm.Modal AndAlso Not Acting.Contains(OpenForm) Then
                    ' A dialog that was shown before is enabled by the program's timer; one still
                    ' disabled after two seconds can't be used: noted, and cancelled.
                    If Not OpenForm.Enabled Then
                        DisabledTicks(OpenForm) = If(DisabledTicks.ContainsKey(OpenForm), DisabledTicks(OpenForm), 0) + 1
                        If DisabledTicks(OpenForm) < 50 Then Continue For
                        DisabledTicks.Remove(OpenForm)
                        Messages.Add(OpenForm.Name & " opened disabled")
                        OpenForm.DialogResult = DialogResult.Cancel
                        Exit Sub
                    End If
                    DisabledTicks.Remove(OpenForm)
                    ' Posted, so a message box the action raises is answered by the next tick;
                    ' the next action on the same form waits until this one has closed it.
                    Pending.Remove(Item)
                    Acting.Add(OpenForm)
                    OpenForm.BeginInvoke(New Action(Sub()
                                                        Try
                                                            Item.Value.Invoke(OpenForm)
                                                        Finally
                                                            Acting.Remove(OpenForm)
                                                        End Try
                                                    End Sub))
                    Exit Sub
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Clicks a button even where mono's ShowDialog left its form disabled.
    ''' </summary>
    Public Sub Click(ByVal Target As Control)
        CallMember(Target, "OnClick", EventArgs.Empty)
        Application.DoEvents()
    End Sub

    Public Function CallMember(ByVal Target As Object, ByVal Name As String, ByVal ParamArray Args() As Object) As Object
        Dim Found As MethodInfo = Nothing
        Dim Kind As Type = Target.GetType
        Do While Found Is Nothing AndAlso Kind IsNot Nothing
            Found = Kind.GetMethods(BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly).FirstOrDefault(Function(M) M.Name = Name AndAlso M.GetParameters.Length = Args.Length)
            Kind = Kind.BaseType
        Loop
        Return Found.Invoke(Target, Args)
    End Function

    ''' <summary>
    ''' Runs a menu item's or button's Click handler as a click does.
    ''' </summary>
    Public Sub Choose(ByVal Handler As String)
        CallMember(MainForm, Handler, MainForm, EventArgs.Empty)
        Application.DoEvents()
    End Sub

    Public Function GetField(ByVal Target As Object, ByVal Name As String) As Object
        Dim Kind As Type = Target.GetType
        Do While Kind IsNot Nothing
            Dim Found As FieldInfo = Kind.GetField(Name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly)
            If Found IsNot Nothing Then Return Found.GetValue(Target)
            Kind = Kind.BaseType
        Loop
        Return Nothing
    End Function

    Public Function DataPath(ByVal Name As String) As String
        Return IO.Path.Combine(WeltaLia.My.MyProject.Application.Info.DirectoryPath, Name)
    End Function

    ''' <summary>
    ''' A new empty folder for one test's files.
    ''' </summary>
    Public Function TempFolder() As String
        Dim Folder As String = IO.Path.Combine(IO.Path.GetTempPath, "WeltaLiaTests", Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(Folder)
        Return Folder
    End Function

End Module
