Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.Serialization
Imports System.Drawing.Imaging
Imports System.Security

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles a click on the log picture: turns the pointer position into a clicked position
    ''' across the tracks, selects the track under it, and then places a stored image, edits an
    ''' arrow or data curve, passes the click to the track, or opens a context menu. Any press
    ''' outside the picture clears ClickedTrackToEdit and does nothing else.
    ''' </summary>
    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        Dim x As Double = 0.0							   'clicked depth
        Dim EditDataCurveAtDepthAsX As Double

        x = AllTracks.StepSize

        If e.Y < 0 Or e.Y > PictureBox1.Height Then
            ClickedTrackToEdit = Nothing
            Exit Sub
        End If

        If e.X < 0 Or e.X > PictureBox1.Width Then
            ClickedTrackToEdit = Nothing
            Exit Sub
        End If

        ' Vertical scroll units count as tenths here, and the pixel offset is scaled by zoom
        ' percent and vertical DPI. For example, scroll 50, e.Y 96, zoom 100 and DPIy 96 give 5 +
        ' 1 = 6.
        x = VScrollBar1.Value * 0.1 + e.Y * 100 / GetZoom(txtZoom.Text) / DPIy

        ' ClickedTrackToEdit can come back Nothing, and every later branch checks for that before
        ' using the track.
        SelectTrackToEdit(x)

        ' Image placement mode lasts for one click on a track: the mode is cleared, an undo point
        ' is taken before the image is stored, and the pointer goes back to the arrow.
        If (ImageMode And Not ClickedTrackToEdit Is Nothing) Then
            ImageMode = False
            AddToUndo(AllTracks)
            ' The horizontal position is corrected by the cursor hot spot so the image lands where
            ' the cursor image shows it, not at the raw hot-spot pixel.
            StoreImage(PictureBox1, GetFullBitmap, VScrollBar1.Value, e.X - Cursor.HotSpot.X, HScrollBar1.Value, ClickedTrackToEdit, GetZoom(txtZoom.Text), DPIx, DPIy)
            Cursor = Cursors.Arrow
            UpdateScreen()
        Else
            If Not ClickedTrackToEdit Is Nothing Then
                ' Tracks with a fixed text box width anchor the text box at their own Left edge;
                ' other tracks use the clicked position.
                If ClickedTrackToEdit.FixedTextBoxWidth Then
                    txtY = ClickedTrackToEdit.Item("Left")
                Else
                    txtY = x
                End If

                ' The horizontal mouse coordinate is turned into a depth with the horizontal
                ' scroll value, and that depth is shared with the data curve editor and the text
                ' box position.
                EditDataCurveAtDepthAsX = GetDepthFromScreen(HScrollBar1.Value, e.X)
                EditDataCurveAtDepth = EditDataCurveAtDepthAsX
                txtX = EditDataCurveAtDepthAsX

                ' Hitting an existing arrow switches from drawing to editing, which also stops the
                ' DrawArrow branch below from adding a new arrow on the same click.
                If DidILeftClickAnArrow(Me, ClickedTrackToEdit, e.X, e.Y, e) Then
                    DrawArrow = False
                    EditArrow()
                End If

                MouseSelectedDataCurve = DataCurveAtMouse(Me, e.X, e.Y, ClickedTrackToEdit, e)
                ' A right click on a data curve shows only the curve menu and returns before the
                ' general right-click track menus.
                If Not MouseSelectedDataCurve Is Nothing And e.Button = Windows.Forms.MouseButtons.Right Then
                    DataCurveContextMenuStrip.Show(PictureBox1.PointToScreen(New System.Drawing.Point(e.X, e.Y)))
                    Exit Sub
                End If

                If DrawArrow Then
                    ' The undo snapshot is taken before ArrowMouseDown changes anything, so one
                    ' undo reverts the whole arrow action.
                    AddToUndo(AllTracks)
                    ArrowMouseDown(Me, ClickedTrackToEdit, e.X, e.Y, e)
                    Exit Sub
                End If

            End If
            ' This is also reached when no track was hit. TrackMouseDown then does nothing, and
            ' the menu helpers all return early. EditDataCurveAtDepthAsX keeps its default of 0 in
            ' that case.
            If e.Button = Windows.Forms.MouseButtons.Left Then
                AddToUndo(AllTracks)
                ' The track gets the screen-derived depth first and the clicked cross-track
                ' position second.
                TrackMouseDown(EditDataCurveAtDepthAsX, x)
            ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                PictureBox1.Refresh()
                ' Screen coordinates for the menu are built by adding the form, panel and mouse
                ' offsets.
                DisplayMenus(x, Me.Left + Panel1.Left + e.X, Me.Top + Panel1.Top + e.Y)
                Exit Sub
            End If
        End If
    End Sub
    Private Sub DisplayMenus(ByVal x As Double, ByVal MenuX As Integer, ByVal MenuY As Integer)
        ' All three helpers are always called. Each one returns unless the clicked track's Grid is
        ' of the type it handles.
        DisplayDepthColumnMenus(x, MenuX, MenuY)
        DisplayLithoAttributes(x, MenuX, MenuY)
        DisplayLithoMenus(x, MenuX, MenuY)
    End Sub
    Private Sub DisplayLithoAttributes(ByVal x As Double, ByVal MenuX As Integer, ByVal MenuY As Integer)
        If (ClickedTrackToEdit Is Nothing) Then Exit Sub
        ' Rounding, sorting and Sneider attributes share one grid, so the track width is split
        ' into three equal bands, each with its own menu.
        If TypeOf ClickedTrackToEdit.Grid Is clsDrawTextColumn Then Exit Sub
        If Not TypeOf ClickedTrackToEdit.Grid Is clsDrawRNDSRTSNDR Then Exit Sub

        Dim lw As Double = ClickedTrackToEdit.Item("Left")
        Dim ww As Double = ClickedTrackToEdit.Item("Width")
        Dim ex As Double = x
        ' The bands are checked from left to right, so a position on a shared edge goes to the
        ' left band. For example, Left 10 and Width 3 give rounding for 10 to 11, sorting above 11
        ' to 12, and Sneider above 12 to 13. Positions outside the track show no menu.
        If ex >= lw AndAlso ex <= (lw + ww * (1 / 3)) Then
            RoundingContextMenu.Show(MenuX, MenuY)
        ElseIf ex >= (lw + ww * (1 / 3)) AndAlso ex <= (lw + ww * (2 / 3)) Then
            SortingContextMenu.Show(MenuX, MenuY)
        ElseIf ex >= (lw + ww * (2 / 3)) AndAlso ex <= (lw + ww) Then
            SneiderContextMenu.Show(MenuX, MenuY)
        End If

    End Sub
    Private Sub DisplayDepthColumnMenus(ByVal x As Double, ByVal MenuX As Integer, ByVal MenuY As Integer)
        If ClickedTrackToEdit Is Nothing Then Exit Sub
        If TypeOf ClickedTrackToEdit.Grid Is clsDrawTextColumn Then Exit Sub
        If Not TypeOf ClickedTrackToEdit.Grid Is clsDrawDepthColumn Then Exit Sub

        Dim lw As Double = ClickedTrackToEdit.Item("Left")
        Dim ww As Double = ClickedTrackToEdit.Item("Width")
        Dim ex As Double = x

        ' The depth column is split in half: the left half opens the left-side depth menu and the
        ' right half opens the right-side menu. A position exactly at the midpoint goes to the
        ' left.
        If ex >= lw AndAlso ex <= (lw + ww * 0.5) Then
            LeftSideDepthContextMenu.Show(MenuX, MenuY)
        ElseIf ex >= (lw + ww * 0.5) AndAlso ex <= (lw + ww) Then
            RightSideDepthContextMenu.Show(MenuX, MenuY)
        End If
    End Sub
    Private Sub DisplayLithoMenus(ByVal x As Double, ByVal MenuX As Integer, ByVal MenuY As Integer)
        If ClickedTrackToEdit Is Nothing Then Exit Sub
        If Not TypeOf ClickedTrackToEdit.Grid Is clsDrawLitho Then Exit Sub

        ' The menu depends on the symbol type chosen last, not on where the click fell. Any type
        ' not listed falls back to the lithology menu.
        Dim Attrib As String = SelectedSymbols.Item("LithologyType")

        If Attrib = "Lithology" Then
            LithologyContextMenu.Show(MenuX, MenuY)
        ElseIf Attrib = "Accessory" Then
            AccessoryContextMenu.Show(MenuX, MenuY)
        ElseIf Attrib = "Stringer" Then
            StringerContextMenu.Show(MenuX, MenuY)
        ElseIf Attrib = "Fossil" Then
            FossilContextMenu.Show(MenuX, MenuY)
        ElseIf Attrib = "OS" Then
            OilStainContextMenu.Show(MenuX, MenuY)
        ElseIf Attrib = "POR" Then
            PorosityContextMenu.Show(MenuX, MenuY)
        Else
            LithologyContextMenu.Show(MenuX, MenuY)
        End If
    End Sub
    ''' <summary>
    ''' Returns -9999 when no track is selected. Otherwise it scales the pixel offset by zoom, DPIy
    ''' and the track's UnitHeight, then multiplies by the depth step. For example, scroll 10,
    ''' offset 96, zoom 100, DPIy 96, UnitHeight 1 and step 0.5 give (10 + 1) × 0.5 = 5.5.
    ''' </summary>
    Private Function GetDepthFromScreen(ByVal ScrollBarValue As Integer, ByVal ey As Integer) As Double
        Dim ur As Double = 0.0
        Dim dstep As Double
        Dim ax As Double = -9999.0

        dstep = AllTracks.StepSize

        If (ClickedTrackToEdit IsNot Nothing) Then
            ur = ClickedTrackToEdit.Item("UnitHeight")
            ax = (ScrollBarValue + ey * 100 / GetZoom(txtZoom.Text) / (DPIy * ur)) * dstep
        End If

        Return ax
    End Function
    ''' <summary>
    ''' Gives a 1-based line number from a horizontal pixel offset in the track under the mouse, so
    ''' MouseOverTrack must be set before this is called. Fix truncates toward zero, so an offset of
    ''' 150 at zoom 100, DPIx 96 and UnitHeight 1 gives 1.5625, then 1, then 2.
    ''' </summary>
    Private Function GetLineIndex(ByVal ex As Integer) As Integer
        Dim ur As Double = MouseOverTrack.Item("UnitHeight")
        Dim d As Double = ex * 100 / GetZoom(txtZoom.Text) / (DPIx * ur)

        Return CInt(Fix(d) + 1)
    End Function

    ''' <summary>
    ''' Sets ClickedTrackToEdit, which the click handler and all menu helpers read afterwards.
    ''' </summary>
    Private Sub SelectTrackToEdit(ByVal x As Double)
        ClickedTrackToEdit = AllTracks.GetTrackByX(x)
    End Sub

    ''' <summary>
    ''' Sets MouseOverTrack, which GetLineIndex depends on.
    ''' </summary>
    Private Sub MouseMovesOverTrack(ByVal x As Double)
        MouseOverTrack = AllTracks.GetTrackByX(x)
    End Sub

    Private Sub TrackMouseDown(ByVal x As Double, ByVal y As Double)
        If Not ClickedTrackToEdit Is Nothing Then
            ' An exception thrown by the track is reported through ErrorEvent and not rethrown, so
            ' a failed edit leaves the click handler running.
            Try
                ClickedTrackToEdit.MouseDown(x, y, SelectedSymbols)
            Catch ex As Exception
                ErrorEvent(ex)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Writes the plain binary format: the header and all tracks are wrapped under the keys
    ''' "objHeader" and "objTrack", which every loader below reads back. FileMode.Create replaces
    ''' any existing file.
    ''' </summary>
    Private Sub SaveData(ByVal DestinationFile As String)
        Dim hFormatter As New BinaryFormatter
        Dim hStream As New FileStream(DestinationFile, FileMode.Create, FileAccess.Write, FileShare.None, 3000000)

        Dim o As New clsWellProject
        o.Add("objHeader", Header)
        o.Add("objTrack", AllTracks)
        hFormatter.Serialize(hStream, o)
        hStream.Close()
    End Sub
    ''' <summary>
    ''' The project is serialized into memory first and then pushed through gzip, the given
    ''' encryptor, and the file, in that order. LoadFromEncrypted must undo the layers in reverse:
    ''' decrypt, then decompress.
    ''' </summary>
    Private Sub SaveAsEncrypted(ByVal DestinationFile As String, ByVal CryptoTransform As System.Security.Cryptography.ICryptoTransform)
        Dim FileStrm As New FileStream(DestinationFile, FileMode.Create, FileAccess.Write, FileShare.None, 3000000)
        Dim CryptoStrm As New System.Security.Cryptography.CryptoStream(FileStrm, CryptoTransform, System.Security.Cryptography.CryptoStreamMode.Write)
        Dim CompressionStrm As New System.IO.Compression.GZipStream(CryptoStrm, System.IO.Compression.CompressionMode.Compress)

        Dim srcStrm As New System.IO.MemoryStream
        Dim Fmtr As New BinaryFormatter
        Dim bytesRead As Integer
        Dim BytesArraySize As Integer = (4 * 1024)
        Dim BytesArray(BytesArraySize) As Byte
        Dim o As New clsWellProject

        'Put the data in a stream
        o.Add("objHeader", Header)
        o.Add("objTrack", AllTracks)
        Fmtr.Serialize(srcStrm, o)
        srcStrm.Position = 0
        ' The serialized bytes are copied in chunks of up to 4096 bytes until Read returns 0 at
        ' the end of the memory stream.
        Do While True
            bytesRead = srcStrm.Read(BytesArray, 0, BytesArraySize)
            If bytesRead = 0 Then Exit Do
            Call CompressionStrm.Write(BytesArray, 0, bytesRead)
        Loop
        srcStrm.Close()
        ' The streams are closed from the innermost outward. Closing gzip first writes its trailer
        ' into the crypto stream, closing that writes the final cipher block, and only then is the
        ' file closed.
        CompressionStrm.Close()
        CryptoStrm.Close()
        FileStrm.Close()
    End Sub
    Private Sub SaveAsZip(ByVal DestinationFile As String)
        Dim FileStrm As New FileStream(DestinationFile, FileMode.Create, FileAccess.Write, FileShare.None, 3000000)
        ' The gzip stream is told to leave the file open, so the file has to be closed separately
        ' after the gzip trailer has been written.
        Dim CompressionStrm As New System.IO.Compression.GZipStream(FileStrm, System.IO.Compression.CompressionMode.Compress, True)
        Dim srcStrm As New System.IO.MemoryStream
        Dim Fmtr As New BinaryFormatter
        Dim bytesRead As Integer
        Dim BytesArraySize As Integer = (4 * 1024)
        Dim BytesArray(BytesArraySize) As Byte

        'Put the data in a stream
        Dim o As New clsWellProject
        o.Add("objHeader", Header)
        o.Add("objTrack", AllTracks)
        Fmtr.Serialize(srcStrm, o)
        srcStrm.Position = 0

        Do While True
            bytesRead = srcStrm.Read(BytesArray, 0, BytesArraySize)
            If bytesRead = 0 Then Exit Do
            Call CompressionStrm.Write(BytesArray, 0, bytesRead)
        Loop
        srcStrm.Close()
        CompressionStrm.Close()
        FileStrm.Close()
    End Sub
    ''' <summary>
    ''' Loads in two phases. First the whole file is decrypted and decompressed into memory, so a
    ''' wrong key or a damaged file fails there before any project data is touched. Then the memory
    ''' copy is deserialized and replaces the current tracks and header.
    ''' </summary>
    Private Sub LoadFromEncrypted(ByVal SourceFile As String, ByVal CryptoTransform As System.Security.Cryptography.ICryptoTransform)
        Dim FileStrm As New FileStream(SourceFile, FileMode.Open, FileAccess.Read)
        Dim CryptoStrm As New System.Security.Cryptography.CryptoStream(FileStrm, CryptoTransform, System.Security.Cryptography.CryptoStreamMode.Read)
        Dim CompressionStrm As New System.IO.Compression.GZipStream(CryptoStrm, System.IO.Compression.CompressionMode.Decompress)
        Dim dstStrm As New System.IO.MemoryStream
        Dim Fmtr As New BinaryFormatter
        Dim bytesRead As Integer
        Dim BytesArraySize As Integer = (4 * 1024)
        Dim BytesArray(BytesArraySize) As Byte

        Try
            Do While True
                bytesRead = CompressionStrm.Read(BytesArray, 0, BytesArraySize)
                If bytesRead = 0 Then Exit Do
                Call dstStrm.Write(BytesArray, 0, bytesRead)
            Loop
        Catch ex As Exception
            FileStrm.Close()
            ' Clearing this flag marks the load as failed; it is set to True again only when the
            ' second phase starts.
            m_SaveLastFileName = False
            MsgBox(ex.Message, MsgBoxStyle.OkOnly)
            ErrorEvent(ex)
            Exit Sub
        End Try

        Try
            dstStrm.Position = 0
            m_SaveLastFileName = True
            ' The binder is set before Deserialize, so it takes part in resolving every type read
            ' from the stream.
            Fmtr.Binder = New clsGPFileChecker
            Dim o As clsWellProject = CType(Fmtr.Deserialize(dstStrm), clsWellProject)
            ' AllTracks and Header are replaced before the blank check, so a blank file still
            ' replaces the data in memory, but the GUI is not rebuilt for it.
            AllTracks = CType(o.Item("objTrack"), clsTrackObject)
            Header = CType(o.Item("objHeader"), clsGPXHeader)
            Dim Min As Double, DLimit As Double
            AllTracks.FindDepthLimits(Min, DLimit)

            ' An upper depth limit below the minimum is treated as a file with no data.
            If DLimit < Min Then
                MsgBox("Blank File, no data", MsgBoxStyle.OkOnly)
                CompressionStrm.Close()
                CryptoStrm.Close()
                FileStrm.Close()
                dstStrm.Close()
                Exit Sub
            End If

            ' The GUI is rebuilt from the new tracks and the picture is redrawn only after the
            ' data has passed the blank check.
            InitLogSideGui(AllTracks)
            PictureBox1.Invalidate()
        Catch ex As Exception
            FileStrm.Close()
            CryptoStrm.Close()
            CompressionStrm.Close()
            dstStrm.Close()
            m_SaveLastFileName = False
            MsgBox(ex.Message, MsgBoxStyle.OkOnly)
            ErrorEvent(ex)
            Exit Sub
        End Try

        FileStrm.Close()
        CryptoStrm.Close()
        CompressionStrm.Close()
        dstStrm.Close()
    End Sub
    ''' <summary>
    ''' Works like LoadFromEncrypted without the crypto layer. A read failure here only closes the
    ''' file and reports the error, without a message box or clearing m_SaveLastFileName.
    ''' </summary>
    Private Sub LoadFromZip(ByVal SourceFile As String)
        Dim FileStrm As New FileStream(SourceFile, FileMode.Open, FileAccess.Read)
        ' The gzip stream leaves the file stream open, so both are closed explicitly on every exit
        ' path.
        Dim CompressionStrm As New System.IO.Compression.GZipStream(FileStrm, System.IO.Compression.CompressionMode.Decompress, True)
        Dim dstStrm As New System.IO.MemoryStream
        Dim Fmtr As IFormatter = New BinaryFormatter
        Dim bytesRead As Integer
        Dim BytesArraySize As Integer = (4 * 1024)
        Dim BytesArray(BytesArraySize) As Byte
        Try
            Do While True
                bytesRead = CompressionStrm.Read(BytesArray, 0, BytesArraySize)
                If bytesRead = 0 Then Exit Do
                Call dstStrm.Write(BytesArray, 0, bytesRead)
            Loop
        Catch ex As Exception
            FileStrm.Close()
            ErrorEvent(ex)
            Exit Sub
        End Try

        Try
            dstStrm.Position = 0
            m_SaveLastFileName = True
            Fmtr.Binder = New clsGPFileChecker
            Dim o As clsWellProject = CType(Fmtr.Deserialize(dstStrm), clsWellProject)
            AllTracks = CType(o.Item("objTrack"), clsTrackObject)
            Header = CType(o.Item("objHeader"), clsGPXHeader)
            Dim Min As Double, DLimit As Double
            AllTracks.FindDepthLimits(Min, DLimit)
            If DLimit < Min Then
                MsgBox("Blank File, no data", MsgBoxStyle.OkOnly)
                CompressionStrm.Close()
                FileStrm.Close()
                dstStrm.Close()
                Exit Sub
            End If

            InitLogSideGui(AllTracks)
            PictureBox1.Invalidate()
        Catch ex As Exception
            FileStrm.Close()
            CompressionStrm.Close()
            dstStrm.Close()
            m_SaveLastFileName = False
            MsgBox(ex.Message, MsgBoxStyle.OkOnly)
            ErrorEvent(ex)
            Exit Sub
        End Try

        FileStrm.Close()
        CompressionStrm.Close()
        dstStrm.Close()
    End Sub
    ''' <summary>
    ''' Loads the uncompressed format straight from the file. On failure it reports the error and
    ''' clears m_SaveLastFileName, and Header stays Nothing because it is cleared first.
    ''' </summary>
    Private Sub LoadData(ByVal SourceFile As String)
        Dim Fmtr As IFormatter = New BinaryFormatter
        Dim Strm As New FileStream(SourceFile, FileMode.Open, FileAccess.Read, FileShare.Read)

        Header = Nothing
        Try
            m_SaveLastFileName = True
            Fmtr.Binder = New clsGPFileChecker
            Dim o As clsWellProject = CType(Fmtr.Deserialize(Strm), clsWellProject)
            Strm.Close()
            AllTracks = CType(o.Item("objTrack"), clsTrackObject)
            Header = CType(o.Item("objHeader"), clsGPXHeader)
        Catch ex As Exception
            Strm.Close()
            m_SaveLastFileName = False
            MsgBox(ex.Message, MsgBoxStyle.OkOnly)
            ErrorEvent(ex)
            Exit Sub
        End Try

        Strm.Close()


        ' The extension check ignores case. A file ending in ".HTGP" gets a fresh header and well
        ' globals in place of the stored ones, and its tracks are rebuilt as a template.
        If UCase(SourceFile).EndsWith(".HTGP") Then

            Header = New clsGPXHeader
            Call InitWellGlobals()

            ' The template range is used only when the start is 0 or more and the end is above 0;
            ' otherwise the full template is applied.
            If m_TemplateStart >= 0 And m_TemplateEnd > 0 Then
                InitTemplate(AllTracks, m_TemplateStart, m_TemplateEnd)
            Else
                InitTemplate(AllTracks)
            End If

        End If

        ' The unit ratio comes from the header's unit text, compared without regard to case.
        ' "feet" gives 1.64, and "meter" or anything else gives 1.0.
        Dim BuildUnit As String = Header.Item("hdrUnit")
        If BuildUnit.ToLower = "meter" Then
            m_UnitRatio = 1.0
        ElseIf BuildUnit.ToLower = "feet" Then
            m_UnitRatio = 1.64
        Else
            m_UnitRatio = 1.0
        End If
        
        Dim Min As Double, DLimit As Double

        'Let's check for blank files
        AllTracks.FindDepthLimits(Min, DLimit)
        ' Blank files still stay loaded in AllTracks, but the GUI is not rebuilt and the screen is
        ' not updated.
        If DLimit < Min Then
            MsgBox("Blank File, no data", MsgBoxStyle.OkOnly)
        Else
            InitLogSideGui(AllTracks)
            UpdateScreen()
        End If
    End Sub
    
    ''' <summary>
    ''' Records two selections: that the symbol type is lithology, and the short code kept in the
    ''' clicked item's Tag. DisplayLithoMenus later reads that type to choose its menu.
    ''' </summary>
    Private Sub LithoMenuHandler(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFirstLitho.Click
        Dim ToolStripMenuItem1 As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        AddSelectedSymbol("LithologyType", "Lithology")
        AddSelectedSymbol("Lithology", ToolStripMenuItem1.Tag.ToString)
    End Sub
    ''' <summary>
    ''' The Tag and Long arrays line up by index, so a known short code is shown with its long
    ''' label; for example "v" at index 4 shows "Vuggy". Any other text is shown as it is. The Tag
    ''' always keeps the short code passed in.
    ''' </summary>
    Private Sub InitToolStripMenuItem(ByVal Menu As ToolStripMenuItem, ByVal bmp As Bitmap, ByVal txt As String)
        Dim TraditionalLong As String
        Dim Tag() As String = {"", "ig", "x", "io", "v", "p", "m", "o", "f", "e", "fn"}
        Dim [Long]() As String = {"", "Intergran", "InterXln", "InterOol", "Vuggy", "Pinpoint", "Moldic", _
                                "Organic", "Fracture", "Earthy", "Fenestral"}

        TraditionalLong = ""
        If Array.IndexOf(Tag, txt) >= 0 Then
            TraditionalLong = [Long](Array.IndexOf(Tag, txt))
        Else
            TraditionalLong = txt
        End If

        With Menu
            .ImageScaling = ToolStripItemImageScaling.None
            .Image = bmp
            .Height = 10
            .Text = TraditionalLong
            .Tag = txt
            .Padding = New Padding(0, 0, 0, 0)
            .Margin = New Padding(0, 0, 0, 0)
        End With
    End Sub
    ''' <summary>
    ''' Builds the right-side depth menu entries one numbered style at a time, drawing each style
    ''' into a 25×15 bitmap. Each entry goes both into the main menu item and into a temporary item
    ''' that becomes RightSideDepthContextMenu.
    ''' </summary>
    Private Sub CreateRightDepth()
        Dim DepthMenuItem As New ToolStripMenuItem
        Dim i As Integer = 1
        Dim sDepth As String
        Dim NewBitmap As Bitmap
        Dim ImageEntry As clsGraphicOutput
        Dim DefName As String
        Do
            sDepth = i.ToString.Trim
            NewBitmap = New Bitmap(25, 15)

            ImageEntry = New clsGraphicOutput(System.Drawing.Graphics.FromImage(NewBitmap))
            ImageEntry.Clear()
            ' The loop ends when the drawing routine returns a blank name. The call that returns
            ' the blank name still reaches both UpdateMenu calls before the loop stops.
            DefName = DefRSNet(ImageEntry, 0.1, _
                               0.12, 0.1, 0.1, 0.15, sDepth)

            ' Both calls get the same bitmap and handler: the first has mode 1 and targets the
            ' main menu, the second has mode 0 and targets the temporary item.
            UpdateMenu(i, 1, "", RightDepthMenuItem, mnuRightDepthMenuItem, NewBitmap, DefName, AddressOf RightDepthHandler)
            UpdateMenu(i, 0, "", Nothing, DepthMenuItem, NewBitmap, DefName, AddressOf RightDepthHandler)
            i += 1
            ImageEntry = Nothing
        Loop Until DefName.Trim = ""
        InitContextMenu(DepthMenuItem, RightSideDepthContextMenu, False)
    End Sub
    ''' <summary>
    ''' Works like CreateRightDepth, but draws with the left-side routine and its own sizes, and
    ''' fills LeftSideDepthContextMenu.
    ''' </summary>
    Private Sub CreateLeftDepth()
        Dim DepthMenuItem As New ToolStripMenuItem
        Dim i As Integer = 1
        Dim sDepth As String
        Dim NewBitmap As Bitmap
        Dim ImageEntry As clsGraphicOutput
        Dim DefName As String
        Do
            sDepth = i.ToString.Trim
            NewBitmap = New Bitmap(25, 15)
            ImageEntry = New clsGraphicOutput(System.Drawing.Graphics.FromImage(NewBitmap))
            ImageEntry.Clear()
            DefName = DefLSNet(ImageEntry, 0.01, _
                               0.12, 0.1, 0.1, 0.1, sDepth)

            UpdateMenu(i, 1, "", LeftDepthMenuItem, mnuLeftDepthMenuItem, NewBitmap, DefName, AddressOf LeftDepthHandler)
            UpdateMenu(i, 0, "", Nothing, DepthMenuItem, NewBitmap, DefName, AddressOf LeftDepthHandler)
            i += 1
            ImageEntry = Nothing
        Loop Until DefName.Trim = ""
        InitContextMenu(DepthMenuItem, LeftSideDepthContextMenu, False)
    End Sub
    ''' <summary>
    ''' Builds the Sneider index entries into 15×15 bitmaps and fills SneiderContextMenu.
    ''' </summary>
    Private Sub CreateSneiderIndex()
        Dim DefName As String
        Dim NewBitmap As Bitmap = Nothing
        Dim SortingMenuItem As New ToolStripMenuItem
        Dim i As Integer = 1
        Dim sSorting As String
        Dim IndexBitmap As Bitmap
        Do
            sSorting = i.ToString.Trim
            IndexBitmap = New Bitmap(15, 15)
            Dim ImageEntry As New clsGraphicOutput(System.Drawing.Graphics.FromImage(IndexBitmap))
            ImageEntry.Clear()

            DefName = DefSNDRNet(ImageEntry, 0.2, _
                               0.0, -0.02, 0.15, sSorting)
            ' The main-menu call passes NewBitmap, which stays Nothing. Only the context menu copy
            ' gets the drawn IndexBitmap.
            UpdateMenu(i, 1, "", SneiderToolStripMenuItem, mnuSneiderRockIndexToolStripMenuItem, NewBitmap, DefName, AddressOf SneiderMenuHandler)
            UpdateMenu(i, 0, "", Nothing, SortingMenuItem, IndexBitmap, DefName, AddressOf SneiderMenuHandler)
            i += 1
            ImageEntry = Nothing
        Loop Until DefName.Trim = ""
        InitContextMenu(SortingMenuItem, SneiderContextMenu, False)
    End Sub
    ''' <summary>
    ''' Builds the porosity grade entries, using wider 30×15 bitmaps, and stops when the returned
    ''' name is blank. The result fills PorosityContextMenu.
    ''' </summary>
    Private Sub CreatePorosity()
        Dim PorosityMenuItem As New ToolStripMenuItem
        Dim i As Integer = 1
        Dim sPorosity As String
        Dim NewBitmap As Bitmap
        Dim ImageEntry As clsGraphicOutput
        Dim OS As String
        Do
            sPorosity = i.ToString.Trim
            NewBitmap = New Bitmap(30, 15)
            ImageEntry = New clsGraphicOutput(System.Drawing.Graphics.FromImage(NewBitmap))
            ImageEntry.Clear()
            OS = DefPORNet(ImageEntry, 0.2, _
                           0.01, 0.0, 0.15, sPorosity)
            UpdateMenu(i, 1, "", PorosityMenuToolStripMenuItem, mnuPorosityToolStripMenuItem, NewBitmap, OS, AddressOf PorosityMenuHandler)
            UpdateMenu(i, 0, "", Nothing, PorosityMenuItem, NewBitmap, OS, AddressOf PorosityMenuHandler)
            i += 1
            ImageEntry = Nothing
        Loop Until OS.Trim = ""
        InitContextMenu(PorosityMenuItem, PorosityContextMenu, False)
    End Sub
    ''' <summary>
    ''' Builds the sorting entries into 15×15 bitmaps and fills SortingContextMenu, which the middle
    ''' band of the attribute grid opens.
    ''' </summary>
    Private Sub CreateSorting()
        Dim SortingMenuItem As New ToolStripMenuItem
        Dim i As Integer = 1
        Dim ImageEntry As clsGraphicOutput
        Dim DefName As String
        Do
            Dim sSorting As String = i.ToString.Trim
            Dim NewBitmap As New Bitmap(15, 15)
            ImageEntry = New clsGraphicOutput(System.Drawing.Graphics.FromImage(NewBitmap))
            ImageEntry.Clear()
            DefName = DefSRTNet(ImageEntry, 0.15, 0.01, 0.01, 0.15, sSorting)
            UpdateMenu(i, 1, "", SortingMenuToolStripMenuItem, mnuSortingToolStripMenuItem, NewBitmap, DefName, AddressOf SortingMenuHandler)
            UpdateMenu(i, 0, "", Nothing, SortingMenuItem, NewBitmap, DefName, AddressOf SortingMenuHandler)
            i += 1
            ImageEntry = Nothing
        Loop Until DefName.Trim = ""
        InitContextMenu(SortingMenuItem, SortingContextMenu, False)
    End Sub
    ''' <summary>
    ''' Builds the rounding entries into 15×15 bitmaps and fills RoundingContextMenu, which the left
    ''' band of the attribute grid opens.
    ''' </summary>
    Private Sub CreateRounding()
        Dim RoundingMenuItem As New ToolStripMenuItem
        Dim i As Integer = 1
        Dim ImageEntry As clsGraphicOutput
        Dim DefName As String
        Do
            Dim sRounding As String = i.ToString.Trim
            Dim NewBitmap As New Bitmap(15, 15)
            ImageEntry = New clsGraphicOutput(System.Drawing.Graphics.FromImage(NewBitmap))
            ImageEntry.Clear()
            DefName = DefRNDNet(ImageEntry, 0.15, 0.01, 0.01, 0.15, sRounding)
            UpdateMenu(i, 1, "", RoundingToolStripMenuItem, mnuRoundingToolStripMenuItem, NewBitmap, DefName, AddressOf RoundingMenuHandler)
            UpdateMenu(i, 0, "", Nothing, RoundingMenuItem, NewBitmap, DefName, AddressOf RoundingMenuHandler)
            i += 1
            ImageEntry = Nothing
        Loop Until DefName.Trim = ""
        InitContextMenu(RoundingMenuItem, RoundingContextMenu, False)
    End Sub
    ''' <summary>
    ''' Builds the oil stain grade entries into 15×15 bitmaps and fills OilStainContextMenu, which
    ''' is shown when the chosen symbol type is "OS".
    ''' </summary>
    Private Sub CreateOilStains()
        Dim OilStainMenuItem As New ToolStripMenuItem
        Dim i As Integer = 1
        Dim ImageEntry As clsGraphicOutput
        Dim DefName As String
        Do
            Dim sOilStainGrad As String = i.ToString.Trim
            Dim NewBitmap As New Bitmap(15, 15)
            ImageEntry = New clsGraphicOutput(System.Drawing.Graphics.FromImage(NewBitmap))
            ImageEntry.Clear()
            DefName = DefOSNet(ImageEntry, 0.1, 0.07, 0.07, 0.1, sOilStainGrad)
            UpdateMenu(i, 1, "", OilStainToolStripMenuItem, mnuOilstainToolStripMenuItem, NewBitmap, DefName, AddressOf OilStainMenuHandler)
            UpdateMenu(i, 0, "", Nothing, OilStainMenuItem, NewBitmap, DefName, AddressOf OilStainMenuHandler)
            i += 1
            ImageEntry = Nothing
        Loop Until DefName.Trim = ""
        InitContextMenu(OilStainMenuItem, OilStainContextMenu, False)
    End Sub
End Class
