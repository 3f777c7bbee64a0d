''' <summary>
''' Covers the main form's file handling: new well, save and save as, open, backup and restore, the
''' error log and autosave. The tests queue handlers for the forms and dialogs they expect with
''' UI.OnShown and UI.OnDialog, then choose a menu item or call a Form1 member by name, and check
''' the files on disk. Several tests move the end depth to 2300 and then open a file, so the depth
''' limits show whether the well came from disk or stayed as it was in memory. UI.Reset runs after
''' every test, and some tests call it midway so that what is checked can only have come from disk.
''' </summary>
Public Class FileTests
    Implements IDisposable

    ''' <summary>
    ''' This runs after each test so the next test starts with a fresh main form and no leftover
    ''' handlers.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        UI.Reset()
    End Sub


    ''' <summary>
    ''' File>New: the template button lists the shipped templates, Batch.HTGP and wellpath.htgp;
    ''' the chosen one gives the new well its tracks over the chosen depths, saved at once.
    ''' </summary>
    <Fact>
    Public Sub NewWellTakesTheTemplatesTracksOverTheChosenDepths()
        Dim Folder As String = UI.TempFolder
        ' Listed is filled inside the nested dialog handler, so it holds a value only once
        ' btnTemplate has shown the file dialog.
        Dim Listed() As String = Nothing
        Dim Main As Form1 = UI.MainForm
        Dim MaxDepth, MinDepth As Double
        UI.OnShown(Of frmGetTemplate)(Sub(D)
                                          ' The file dialog handler is registered inside the
                                          ' template form's handler, before btnTemplate is
                                          ' clicked, because that click is what opens the dialog.
                                          UI.OnDialog(Of OpenFileDialog)(Sub(F)
                                                                             ' The names are taken from the dialog's own file
                                                                             ' list, read by field name, so they are the entries
                                                                             ' the user would actually see.
                                                                             Listed = CType(UI.GetField(F, "mwfFileView"), ListView).Items.Cast(Of ListViewItem).Select(Function(I) I.Text).ToArray
                                                                             F.FileName = UI.DataPath("Templates/Batch.HTGP")
                                                                         End Sub)
                                          UI.Click(D.btnTemplate)
                                          D.txtStartDepth.Text = "2000"
                                          D.txtEndDepth.Text = "2200"
                                          ' The project path has no extension; the new well is
                                          ' expected as well.hbin in Folder.
                                          D.txtProjectFile.Text = IO.Path.Combine(Folder, "well")
                                          UI.Click(D.btnOK)
                                      End Sub)
        UI.Choose("NewToolStripMenuItem_Click")
        Dim Tracks As clsTrackObject = CType(UI.GetField(Main, "AllTracks"), clsTrackObject)

        ' Sorting by lower case keeps the check independent of listing order and case; "batch"
        ' sorts before "wellpath".
        Assert.Equal({"Batch.HTGP", "wellpath.htgp"}, Listed.OrderBy(Function(Name) Name.ToLower))
        Assert.True(IO.File.Exists(IO.Path.Combine(Folder, "well.hbin")))
        Tracks.FindDepthLimits(MinDepth, MaxDepth)
        Assert.Equal(2000.0, MinDepth)
        Assert.Equal(2200.0, MaxDepth)
        ' Only non-Nothing entries of AllTrackItems are counted, and the template is expected to
        ' give three tracks.
        Assert.Equal(3, Tracks.AllTrackItems.Count(Function(T) T IsNot Nothing))
    End Sub


    ''' <summary>
    ''' This queues the password form's answer and must be called before the action that shows
    ''' frmPassword.
    ''' </summary>
    Private Sub Answer(ByVal Password As String)
        UI.OnShown(Of frmPassword)(Sub(D)
                                       D.txtPassword.Text = Password
                                       UI.Click(D.btnOK)
                                   End Sub)
    End Sub

    ''' <summary>
    ''' Save as writes what File>Save as picks by extension; each file opens again as the same
    ''' well, and a wrong password leaves the open well as it was, and so does Cancel.
    ''' </summary>
    <Fact>
    Public Sub SaveAsEachFormatOpensAgain()
        Dim Folder As String = UI.TempFolder
        Dim Main As Form1 = UI.NewWell(Folder)
        Dim MaxDepth, MinDepth As Double

        ' Only the .henc save asks for a password, so Answer is queued for that name alone.
        For Each Name As String In {"copy.hzip", "copy.henc", "copy.HTGP"}
            If Name.EndsWith("henc") Then Answer("secret")
            UI.CallMember(Main, "SaveWell", IO.Path.Combine(Folder, Name))
            Assert.True(IO.File.Exists(IO.Path.Combine(Folder, Name)), Name)
        Next
        For Each Name As String In {"copy.hzip", "copy.henc"}
            ' The end depth is moved to 2300 before each open, so reading back 2200 proves the
            ' well was replaced from the saved copy.
            UI.Tracks.MakeMyEndDepth(2300)
            If Name.EndsWith("henc") Then Answer("secret")
            UI.CallMember(Main, "OpenFile", IO.Path.Combine(Folder, Name))
            UI.Tracks.FindDepthLimits(MinDepth, MaxDepth)
            Assert.Equal(2200.0, MaxDepth)
        Next

        UI.Tracks.MakeMyEndDepth(2300)
        ' A wrong password must leave the 2300 end depth in place and post a message.
        Answer("wrong")
        UI.CallMember(Main, "OpenFile", IO.Path.Combine(Folder, "copy.henc"))
        UI.Tracks.FindDepthLimits(MinDepth, MaxDepth)
        Assert.Equal(2300.0, MaxDepth)
        Assert.NotEmpty(UI.Messages)

        UI.OnShown(Of frmPassword)(Sub(D) UI.Click(D.btnCancel))
        UI.CallMember(Main, "OpenFile", IO.Path.Combine(Folder, "copy.henc"))
        UI.Tracks.FindDepthLimits(MinDepth, MaxDepth)
        Assert.Equal(2300.0, MaxDepth)

        ' File>Open of the .henc, cancelled at its password, leaves the well bound to no file, so
        ' File>Save then writes nothing over the .henc.
        UI.CallMember(Main, "OpenFile", IO.Path.Combine(Folder, "well.hbin"))
        ' The .henc bytes are taken before the cancelled open, so the final comparison would catch
        ' any write to the file.
        Dim Kept() As Byte = IO.File.ReadAllBytes(IO.Path.Combine(Folder, "copy.henc"))
        UI.OnDialog(Of OpenFileDialog)(Sub(D) D.FileName = IO.Path.Combine(Folder, "copy.henc"))
        UI.OnShown(Of frmPassword)(Sub(D) UI.Click(D.btnCancel))
        UI.Choose("OpenToolStripMenuItem_Click")
        ' A password answer is queued in case Save does prompt; without it the check could hang
        ' instead of failing on the byte comparison.
        Answer("other")
        UI.Choose("SaveToolStripMenuItem_Click")
        Assert.Equal(Kept, IO.File.ReadAllBytes(IO.Path.Combine(Folder, "copy.henc")))
    End Sub

    ''' <summary>
    ''' File&gt;Save writes the 2300 end depth into well.hbin; after UI.Reset a new main form opens
    ''' that file and must read 2300.
    ''' </summary>
    <Fact>
    Public Sub SaveWritesTheOpenWellToItsFile()
        Dim Folder As String = UI.TempFolder
        Dim Main As Form1 = UI.NewWell(Folder)
        Dim MaxDepth, MinDepth As Double

        UI.Tracks.MakeMyEndDepth(2300)
        UI.Choose("SaveToolStripMenuItem_Click")
        ' Reset discards the form, so the depth checked below can only have come from the file.
        UI.Reset()
        Main = UI.MainForm
        UI.CallMember(Main, "OpenFile", IO.Path.Combine(Folder, "well.hbin"))
        UI.Tracks.FindDepthLimits(MinDepth, MaxDepth)
        Assert.Equal(2300.0, MaxDepth)
    End Sub

    ''' <summary>
    ''' Save as .HBK backs up the well's folder; Open .HBK restores it into another folder and
    ''' opens the well chosen there. A backup that holds anything but files is not read.
    ''' </summary>
    <Fact>
    Public Sub BackupOfAFolderIsRestoredAndOpened()
        Dim Folder As String = UI.TempFolder
        Dim Restored As String = UI.TempFolder
        Dim Main As Form1 = UI.NewWell(Folder)
        Dim MaxDepth, MinDepth As Double

        ' The folder dialog picks the folder that the .HBK backup is taken from.
        UI.OnDialog(Of FolderBrowserDialog)(Sub(D) D.SelectedPath = Folder)
        UI.CallMember(Main, "SaveWell", IO.Path.Combine(Folder, "save.HBK"))
        UI.Tracks.MakeMyEndDepth(2300)
        ' Restoring shows two dialogs in turn: first the folder to restore into, then the well to
        ' open from it.
        UI.OnDialog(Of FolderBrowserDialog)(Sub(D) D.SelectedPath = Restored)
        UI.OnDialog(Of OpenFileDialog)(Sub(D) D.FileName = IO.Path.Combine(Restored, "well.hbin"))
        UI.CallMember(Main, "OpenFile", IO.Path.Combine(Folder, "save.HBK"))
        ' The well.hbin in Restored must match the source file byte for byte.
        Assert.Equal(IO.File.ReadAllBytes(IO.Path.Combine(Folder, "well.hbin")), IO.File.ReadAllBytes(IO.Path.Combine(Restored, "well.hbin")))
        UI.Tracks.FindDepthLimits(MinDepth, MaxDepth)
        ' The backup was taken before the end depth moved to 2300, so opening the restored well
        ' gives 2200.
        Assert.Equal(2200.0, MaxDepth)

        Dim Other As String = IO.Path.Combine(Folder, "other.HBK")
        ' This builds a .HBK in the same encrypted, serialised layout, but its one entry maps a
        ' file name to a Color instead of file contents, so the reader must reject it.
        Using Output As New IO.FileStream(Other, IO.FileMode.Create), Sealed As New Security.Cryptography.CryptoStream(Output, GetEncryptTransform("BACKUP_PASSWORD_PLACEHOLDER"), Security.Cryptography.CryptoStreamMode.Write)
            Call New Runtime.Serialization.Formatters.Binary.BinaryFormatter().Serialize(Sealed, New Hashtable From {{"note.txt", Color.Red}})
        End Using
        ' A fresh, empty folder is chosen as the restore target, so Assert.Empty proves nothing
        ' was written from the rejected backup.
        Dim Empty As String = UI.TempFolder
        UI.OnDialog(Of FolderBrowserDialog)(Sub(D) D.SelectedPath = Empty)
        UI.OnDialog(Of OpenFileDialog)(Sub(D) D.FileName = IO.Path.Combine(Folder, "well.hbin"))
        UI.CallMember(Main, "OpenFile", Other)
        Assert.Equal("Error reading backup file", UI.Messages.Last)
        Assert.Empty(IO.Directory.GetFiles(Empty))
    End Sub

    ''' <summary>
    ''' File>Backup zips the chosen folder into &lt;name&gt;_HBackup.zip in the chosen destination;
    ''' File>Restore unzips it into that folder's name beside the program.
    ''' </summary>
    <Fact>
    Public Sub BackupZipsAFolderAndRestoreUnzipsItBesideTheProgram()
        Dim Folder As String = UI.TempFolder
        Dim Target As String = UI.TempFolder
        UI.NewWell(Folder)
        Dim Name As String = IO.Path.GetFileName(Folder)
        ' Backup shows two folder dialogs in order: first the folder to back up, then the
        ' destination for the zip.
        UI.OnDialog(Of FolderBrowserDialog)(Sub(D) D.SelectedPath = Folder)
        UI.OnDialog(Of FolderBrowserDialog)(Sub(D) D.SelectedPath = Target)
        UI.Choose("BackupToolStripMenuItem_Click")
        ' The zip name comes from the folder's last segment; for a folder named abc it is
        ' abc_HBackup.zip.
        Dim Zip As String = IO.Path.Combine(Target, Name & "_HBackup.zip")
        Assert.True(IO.File.Exists(Zip))
        Dim Saved As Byte() = IO.File.ReadAllBytes(IO.Path.Combine(Folder, "well.hbin"))
        UI.OnDialog(Of OpenFileDialog)(Sub(D) D.FileName = Zip)
        UI.Choose("RestoreToolStripMenuItem_Click")
        Dim Restored As String = UI.DataPath(Name)
        Assert.Equal(Saved, IO.File.ReadAllBytes(IO.Path.Combine(Restored, "well.hbin")))
        ' The restored folder lies beside the program, not in a temp folder, so it is deleted
        ' here.
        IO.Directory.Delete(Restored, True)
        Assert.Equal("Done", UI.Messages.Last)
    End Sub

    ''' <summary>
    ''' An error met in a job (GPNET_XML import of a broken file) lands in errorlog.txt beside the
    ''' program; File>E-Mail Errorlog sends a copy of it, as SendErrorLog.txt, to the server named
    ''' in the settings, here a listener on loopback, and does so again when asked again.
    ''' </summary>
    <Fact>
    Public Sub ErrorLogIsWrittenAndMailed()
        Dim Log As String = UI.DataPath("errorlog.txt")
        ' An old errorlog.txt is removed so the check below sees only this run's error.
        If IO.File.Exists(Log) Then IO.File.Delete(Log)
        Dim Folder As String = UI.TempFolder
        Dim Main As Form1 = UI.NewWell(Folder)
        Dim Broken As String = IO.Path.Combine(Folder, "broken.gxml")
        ' This truncated XML makes the GPNETXML import fail with an XmlException, which should
        ' reach errorlog.txt.
        IO.File.WriteAllText(Broken, "<GPNETXML><GPNET_Header>")
        UI.OnDialog(Of OpenFileDialog)(Sub(F) F.FileName = Broken)
        UI.OnShown(Of frmEnterDepthRange)(Sub(D)
                                              D.txtStartDepth.Text = "2000"
                                              D.txtStopDepth.Text = "2100"
                                              UI.Click(D.btnOK)
                                          End Sub)
        UI.Choose("GPNETXMLToolStripMenuItem_Click")
        Assert.Contains("System.Xml.XmlException", IO.File.ReadAllText(Log))

        ' Port 0 lets the system pick a free port, which is read back from LocalEndpoint for the
        ' settings.
        Dim Listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Listener.Start()
        Dim Received As New Text.StringBuilder
        ' This is a minimal SMTP listener that serves two connections in turn. It greets with 220,
        ' answers DATA with 354 and reads up to the lone "." before replying 250, replies 221 to
        ' QUIT, and replies 250 to anything else, while every line is recorded in Received.
        Dim Server As Task = Task.Run(Sub()
                                          For Mail As Integer = 1 To 2
                                          Using Client As Net.Sockets.TcpClient = Listener.AcceptTcpClient(), Stream As Net.Sockets.NetworkStream = Client.GetStream()
                                              Dim Reader As New IO.StreamReader(Stream)
                                              Dim Writer As New IO.StreamWriter(Stream) With {.AutoFlush = True, .NewLine = vbCrLf}
                                              Writer.WriteLine("220 loopback")
                                              Dim Line As String = Reader.ReadLine()
                                              Do While Line IsNot Nothing
                                                  Received.AppendLine(Line)
                                                  If Line.StartsWith("DATA") Then
                                                      Writer.WriteLine("354 go on")
                                                      Do
                                                          Line = Reader.ReadLine()
                                                          Received.AppendLine(Line)
                                                      Loop Until Line = "."
                                                      Writer.WriteLine("250 queued")
                                                  ElseIf Line.StartsWith("QUIT") Then
                                                      Writer.WriteLine("221 bye")
                                                      Exit Do
                                                  Else
                                                      Writer.WriteLine("250 ok")
                                                  End If
                                                  Line = Reader.ReadLine()
                                              Loop
                                          End Using
                                          Next
                                      End Sub)
        ' The settings send mail to the loopback listener; Reload in Finally puts back the saved
        ' settings even if a check fails.
        WeltaLia.My.Settings.Item("SmtpHost") = "127.0.0.1"
        WeltaLia.My.Settings.Item("SmtpPort") = CType(Listener.LocalEndpoint, Net.IPEndPoint).Port
        Try
            For Mail As Integer = 1 To 2
                ' The status is cleared so that each wait sees the result of this send and not the
                ' one before.
                Main.lblStatus.Text = ""
                UI.Choose("EMailErrorlogToolStripMenuItem_Click")
                ' The wait is capped at 20 seconds, and DoEvents keeps the message loop running so
                ' the status label can change while the send finishes.
                Dim Until As Date = Now.AddSeconds(20)
                Do While Main.lblStatus.Text <> "Error log send" AndAlso Now < Until
                    Application.DoEvents()
                Loop
            Next
        Finally
            WeltaLia.My.Settings.Reload()
            ' Stop also ends an AcceptTcpClient that is still waiting if a second connection never
            ' arrives.
            Listener.Stop()
        End Try
        Assert.Equal("Error log send", Main.lblStatus.Text)
        ' Counting DATA at the start of a line shows that both sends reached the listener.
        Assert.Equal(2, Text.RegularExpressions.Regex.Matches(Received.ToString, "(?m)^DATA").Count)
        Assert.Contains("SendErrorLog.txt", Received.ToString)
        Assert.Equal(IO.File.ReadAllText(Log), IO.File.ReadAllText(UI.DataPath("SendErrorLog.txt")))
    End Sub

    ''' <summary>
    ''' Closing the main form must save the 2300 end depth; a fresh form reopening well.hbin reads
    ''' it back.
    ''' </summary>
    <Fact>
    Public Sub ClosingTheWindowSavesTheOpenWell()
        Dim Folder As String = UI.TempFolder
        Dim Main As Form1 = UI.NewWell(Folder)
        Dim MaxDepth, MinDepth As Double

        UI.Tracks.MakeMyEndDepth(2300)
        Main.Close()
        UI.Reset()
        Main = UI.MainForm
        UI.CallMember(Main, "OpenFile", IO.Path.Combine(Folder, "well.hbin"))
        UI.Tracks.FindDepthLimits(MinDepth, MaxDepth)
        Assert.Equal(2300.0, MaxDepth)
    End Sub

    ''' <summary>
    ''' Every 3000 ticks of tmrTimerout a saved well is saved again and an unsaved one asks.
    ''' </summary>
    <Fact>
    Public Sub AutosaveSavesAWellAndPromptsForANewOne()
        Dim Main As Form1 = UI.MainForm
        Dim Folder As String = UI.TempFolder
        Dim WellFile As String

        ' Cancel answers the prompt shown for the unsaved new well.
        UI.Answers.Enqueue(DialogResult.Cancel)
        ' The tick handler is called directly 3000 times instead of waiting for the timer.
        For Tick As Integer = 1 To 3000
            UI.CallMember(Main, "tmrTimerout_Tick", Main, EventArgs.Empty)
        Next
        Assert.Contains("It is time to save your new file", UI.Messages)

        Main = UI.NewWell(Folder)
        WellFile = IO.Path.Combine(Folder, "well.hbin")
        ' The well file is replaced with an empty one, so a length above zero proves the ticks
        ' saved it again.
        IO.File.Delete(WellFile)
        IO.File.WriteAllText(WellFile, "")
        For Tick As Integer = 1 To 3000
            UI.CallMember(Main, "tmrTimerout_Tick", Main, EventArgs.Empty)
        Next
        Assert.True(New IO.FileInfo(WellFile).Length > 0)
    End Sub

End Class
