''' <summary>
''' Places bitmap images along a track's depth axis. StoreImage snaps a clicked screen position to a
''' depth step and adds the image to the track's store. UpdateScreen shows the images near the view
''' as child PictureBoxes tagged with their data, and UpdateImagesToPrinter draws them on a page.
''' UpdateScreen adds boxes and removes none, so ClearImagesFromScreen is what takes the previous
''' set away; DeleteImage changes only the store.
''' </summary>
Module ModImageEntry

    Public ScrnDPIy As Double
    Public ScrnDPIx As Double

    Public Sub ClearImagesFromScreen(ByVal pict As PictureBox)

        Dim Ctrl As Control
        Dim blColsed As Boolean = False

        ' Passes repeat until a full pass removes nothing, because each pass removes from the
        ' collection it walks.
        Do While blColsed = False

            blColsed = True
            For Each Ctrl In pict.Controls

                If TypeOf Ctrl Is PictureBox Then
                    ' The tag must implement ICleanUp, and its CleanUp runs before the box is
                    ' detached and disposed.
                    CType(Ctrl.Tag, ICleanUp).CleanUp()
                    Ctrl.ContextMenuStrip = Nothing
                    Ctrl.Tag = Nothing
                    Ctrl.Parent = Nothing
                    Ctrl.Visible = False
                    pict.Controls.Remove(Ctrl)
                    ' Its image stays, as it belongs to the well's bitmap item.
                    Ctrl.Dispose()
                    blColsed = False
                End If
            Next

        Loop

    End Sub

    Public Sub UpdateScreen(ByVal Canvas As IGraphicsObject, _
                            ByVal pict As PictureBox, _
                            ByVal VscrollValue As Integer, _
                            ByVal HscrollValue As Integer, _
                            ByVal Track As clsTrackItem, _
                            ByVal Zoom As Double, _
                            ByVal Menu As ContextMenuStrip)

        Dim pbox As PictureBox
        Dim pictIdentifier As clsPictureClass

        ' At 96 DPI and zoom 100 this is 24 pixels per step.
        Dim PixelsPerMeter As Double = (0.25 * Canvas.DPIx) * Zoom / 100

        ' Steps visible across the box plus one. Width 960 at DPIx 96 and zoom 100 gives 41.
        Dim Top As Double = pict.Width / PixelsPerMeter + 1
        Dim Images() As clsBitmapItem
        Dim objImage As clsBitmapObject
        Dim objItem As clsBitmapItem
        Dim StepSize As Double
        Dim Left As Double
        Dim TrackWidth As Double
        If Track Is Nothing Then Exit Sub

        If Not Track.FixedTextBoxWidth Then Exit Sub
        objImage = Track.Item("objImage")
        If objImage Is Nothing Then Exit Sub
        StepSize = Track.StepSize
        If StepSize = 0 Then StepSize = 1
        ' A capped image is 240 * DPIx / 96 * Zoom / 100 pixels wide, which is exactly 10 steps at
        ' any DPI and zoom. The 11-step lower margin therefore still catches images that start
        ' left of the view but reach into it.
        Images = objImage.ImageItems(HscrollValue * StepSize - 11 * StepSize, HscrollValue * StepSize + Top * StepSize)
        If Images Is Nothing Then Exit Sub
        Left = Track.Item("Left")
        TrackWidth = Track.Item("Width")

        For Each objItem In Images

            pbox = New PictureBox
            pbox.BackColor = Color.Black
            pbox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage

            ' Depth runs across the screen: depth 105, scroll 100, StepSize 1 and 24 pixels per
            ' step put the box at x 120.
            pbox.Left = ((objItem.Depth - HscrollValue * StepSize) * PixelsPerMeter) / StepSize
            ' Track Left and Width are scaled by DPIy, so they read as inches, with each vertical
            ' scroll unit a tenth of one.
            pbox.Top = (Left - VscrollValue * 0.1) * Canvas.DPIy * Zoom / 100
            pbox.Height = (TrackWidth * Canvas.DPIy) * Zoom / 100
            ' The cap changes the stored item before the width of this box is taken below.
            If objItem.Width > 240 Then
                objItem.Width = 240
            End If
            ' Image width is taken as pixels at 96 DPI and rescaled to the canvas DPI and zoom.
            pbox.Width = (objItem.Width * Canvas.DPIx / 96) * Zoom / 100
            pbox.Parent = pict
            pbox.ContextMenuStrip = Menu

            pictIdentifier = New clsPictureClass
            pictIdentifier.DPIx = Canvas.DPIx
            pictIdentifier.DPIy = Canvas.DPIy
            pictIdentifier.BitmapData = objItem
            pictIdentifier.Display = pbox
            pictIdentifier.PixelsPerMeter = (0.25 * Canvas.DPIx * Zoom / 100) / StepSize
            pictIdentifier.TrackItem = Track

            ' The tag links the box back to its bitmap item and track, and both DeleteImage and
            ' ClearImagesFromScreen rely on it.
            pbox.Tag = pictIdentifier
            pbox.Visible = True

        Next

    End Sub

    Public Sub StoreImage(ByVal pict As PictureBox, _
                          ByVal BaseImage As Bitmap, _
                          ByVal VscrollValue As Integer, _
                          ByVal X_pixels As Integer, _
                          ByVal HScrollValue As Integer, _
                          ByVal Track As clsTrackItem, _
                          ByVal Zoom As Double, _
                          ByVal DPIx As Double, _
                          ByVal DPIy As Double)

        Dim objItem As clsBitmapItem
        Dim objImage As clsBitmapObject

        Dim Depth As Double, StepSize As Double
        If Track Is Nothing Then Exit Sub
        StepSize = Track.StepSize
        If StepSize = 0 Then StepSize = 1
        ' Inverts the screen mapping: X 120 at 96 DPI, zoom 100, scroll 100 and StepSize 1 gives 5
        ' steps, so 105.01. The small additions keep a value just under a whole step from
        ' truncating to the step below.
        Depth = X_pixels / ((0.25 * DPIx) * (Zoom / 100)) * StepSize + HScrollValue * StepSize + 0.01

        If Not Track.FixedTextBoxWidth Then Exit Sub
        If BaseImage Is Nothing Then Exit Sub
        objImage = Track.Item("objImage")
        ' The store is created on first use and kept on the track under objImage, where the screen
        ' and printer routines look for it.
        If objImage Is Nothing Then
            objImage = New clsBitmapObject
            Track.Item("objImage") = objImage
        End If
        objItem = New clsBitmapItem
        objItem.Image = BaseImage
        ' Snaps down to a multiple of StepSize, so 52.76 with StepSize 0.5 becomes 52.5.
        objItem.Depth = Fix(Depth / StepSize + 0.001) * StepSize
        objImage.AddImage(objItem)

    End Sub

    Public Sub DeleteImage(ByVal Menu As ContextMenuStrip)

        Dim ImageIdentifier As clsPictureClass
        Dim objItem As clsBitmapItem
        Dim Track As clsTrackItem
        Dim objImage As clsBitmapObject
        Dim pict As PictureBox

        ' The clicked box is found through the menu that opened, and its tag must be the
        ' identifier set in UpdateScreen. The box itself stays on screen until the next clear and
        ' redraw.
        pict = CType(Menu.SourceControl, PictureBox)

        ImageIdentifier = pict.Tag

        objItem = ImageIdentifier.BitmapData
        Track = ImageIdentifier.TrackItem
        objImage = Track.Item("objImage")
        objImage.RemoveImage(objItem)

    End Sub

    Public Sub UpdateImagesInAllTracks(ByVal Canvas As IGraphicsObject, _
                                       ByVal pict As PictureBox, _
                                       ByVal AllTracks As clsTrackObject, _
                                       ByVal VscrollValue As Integer, _
                                       ByVal HScrollValue As Integer, _
                                       ByVal zoom As Double, _
                                       ByVal Menu As ContextMenuStrip)

        Dim Track As clsTrackItem
        Dim Tracks() As clsTrackItem = AllTracks.AllTrackItems

        For Each Track In Tracks
            UpdateScreen(Canvas, pict, VscrollValue, HScrollValue, Track, zoom, Menu)
        Next

    End Sub

    Public Sub UpdateImagesToPrinter(ByVal objgraphics As IGraphicsObject, _
                                     ByVal Track As clsTrackItem, _
                                     ByVal inc As Double, _
                                     ByVal StartY As Double)

        Dim objImage As clsBitmapObject
        Dim objItem As clsBitmapItem
        Dim Images() As clsBitmapItem
        Dim ImageTop, Left As Double
        Dim PageWidth As Double = objgraphics.Width

        Dim Width As Double
        Dim FirstDepth, StepSize As Double

        If Track Is Nothing Then Exit Sub
        If Not Track.FixedTextBoxWidth Then Exit Sub
        objImage = Track.Item("objImage")

        If objImage Is Nothing Then Exit Sub
        StepSize = Track.StepSize
        If StepSize = 0 Then StepSize = 1
        FirstDepth = Track.Item("Rndr_startdepth")
        Left = Track.Item("Left")
        Width = Track.Item("Width")
        ' Covers the page from the render start depth for PageWidth / inc steps, with 11 steps of
        ' margin before and 12 after.
        Images = objImage.ImageItems(FirstDepth - 11 * StepSize, FirstDepth + PageWidth / inc * StepSize + 12 * StepSize)
        If Images Is Nothing Then Exit Sub

        ' Each image spans Width / 24 steps, the same span it has on screen, where its width
        ' covers 24 pixels per step at 96 DPI and zoom 100.
        For Each objItem In Images
            'Display the delta depth from db loading point and actual depth
            ImageTop = (objItem.Depth - FirstDepth) * inc / StepSize + StartY + 0.002
            ' With FirstDepth 100, StepSize 1 and inc 0.25, an image at depth 104 starts at StartY
            ' + 1.002. Width 48 spans 2*inc.
            objgraphics.DrawImage(objItem.Image, ImageTop, Left, objItem.Width / 24 * inc, Width)
        Next

    End Sub

End Module
