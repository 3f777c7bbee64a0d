' Builds the symbol menus by drawing each numbered symbol into a small bitmap until the symbol
' library returns its end marker, then mirrors each menu into a context menu whose click handlers
' record the choice through AddSelectedSymbol. The paint handler renders all tracks for a depth
' window taken from the scroll bars and redraws two cached rulers. It also runs one text and image
' label pass after each full update, controlled by the Redraw field that UpdateScreen and
' UpdateCurvesOnly set. A timer counts ticks since the last update for the renderer and
' periodically saves or asks to save. Mouse drags on the horizontal ruler resize the track under
' the pointer.
Option Explicit On
Option Strict On

Imports System.Drawing
Imports System.Runtime.CompilerServices
Imports Excel = Microsoft.Office.Interop.Excel

Imports WeltaLia.ModDelegates
Imports System.Drawing.Printing
Imports System.Drawing.Imaging

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds the fossil menus from number 101 upward. DefAccsNET draws each symbol into a 10x10
    ''' bitmap and returns its name, and the loop stops once that name is "end". UpdateMenu leaves
    ''' "end" out of both menus.
    ''' </summary>
    Private Sub CreateFossils()
        Dim SubMenu As New ToolStripMenuItem
        Dim FossilNo As String
        Dim LoopID As Integer = 101
        Dim MyLoopString As String
        Dim bmp As Bitmap
        Do
            FossilNo = (LoopID).ToString.Trim
            bmp = New Bitmap(10, 10)
            Dim g As New clsGraphicOutput(Graphics.FromImage(bmp))
            g.Clear()
            MyLoopString = ModAccessories.DefAccsNET(g, FossilNo, FossilNo, FossilNo, FossilNo, FossilNo, FossilNo, 0.0#, 0.15, 0.17, True)
            ' Number 101 equals the start index, so the first symbol fills the existing designer
            ' item, whose Handles clause already wires its click. Each later symbol becomes a new
            ' item under FossilsToolStripMenuItem.
            UpdateMenu(LoopID, 101, "end", mnuFossilMenuToolStripMenuItem, FossilsToolStripMenuItem, bmp, MyLoopString, AddressOf Me.FossilMenuHandler)
            ' A start index of 0 never matches, since numbering begins at 101. So every symbol,
            ' the first one included, is also added to the scratch SubMenu that feeds the context
            ' menu.
            UpdateMenu(LoopID, 0, "end", Nothing, SubMenu, bmp, MyLoopString, AddressOf Me.FossilMenuHandler)
            LoopID += 1
            g = Nothing
        Loop Until MyLoopString = "end"
        ' Moves the collected items into the fossil context menu with CheckOnClick turned on.
        Me.InitContextMenu(SubMenu, FossilContextMenu, True)
    End Sub
    ''' <summary>
    ''' Follows the fossil pattern, but numbers start at 51 and use a 16x16 bitmap, and only three
    ''' of the six code arguments get the number. The stringer context menu gets CheckOnClick off.
    ''' </summary>
    Private Sub CreateStringersTextures()
        Dim StringerNo As String
        Dim bmp As Bitmap
        Dim MyStringerLoop As String
        Dim SubMenu As New ToolStripMenuItem
        Dim LoopIDstringer As Integer = 51
        Do
            StringerNo = (LoopIDstringer).ToString.Trim
            bmp = New Bitmap(16, 16)
            Dim g As New clsGraphicOutput(Graphics.FromImage(bmp))
            g.Clear()
            MyStringerLoop = ModAccessories.DefAccsNET(g, StringerNo, "", "", "", StringerNo, StringerNo, 0.0#, 0.2, 0.25, True)
            UpdateMenu(LoopIDstringer, 51, "end", MnuStringerMenuToolStripMenuItem, StringerTextureToolStripMenuItem2, bmp, MyStringerLoop, AddressOf Me.StringerMenuHandler)
            UpdateMenu(LoopIDstringer, 0, "end", Nothing, SubMenu, bmp, MyStringerLoop, AddressOf Me.StringerMenuHandler)
            LoopIDstringer += 1
            g = Nothing
        Loop Until MyStringerLoop.Trim = "end"
        Me.InitContextMenu(SubMenu, StringerContextMenu, False)
    End Sub
    ''' <summary>
    ''' Follows the same pattern as the fossil menus with accessory numbers starting at 1.
    ''' </summary>
    Private Sub CreateAccessories()
        Dim AccNo As String
        Dim bmp As Bitmap
        Dim MyLoopAcc As String
        Dim SubMenu As New ToolStripMenuItem
        Dim LoopID As Integer = 1
        Do
            AccNo = (LoopID).ToString.Trim
            bmp = New Bitmap(10, 10)
            Dim g As New clsGraphicOutput(Graphics.FromImage(bmp))
            g.Clear()
            MyLoopAcc = ModAccessories.DefAccsNET(g, AccNo, AccNo, AccNo, AccNo, AccNo, AccNo, 0.0#, 0.15, 0.17, True)
            UpdateMenu(LoopID, 1, "end", MnuAccessoryMenuItem, AccessoryToolStripMenuItem, bmp, MyLoopAcc, AddressOf Me.AccessoryMenuHandler)
            UpdateMenu(LoopID, 0, "end", Nothing, SubMenu, bmp, MyLoopAcc, AddressOf Me.AccessoryMenuHandler)
            LoopID += 1
            g = Nothing
        Loop Until MyLoopAcc.Trim = "end"
        Me.InitContextMenu(SubMenu, AccessoryContextMenu, True)
    End Sub
    ''' <summary>
    ''' Unlike the other builders, this loop ends on "Delete" and passes "" as the delimiter. So the
    ''' "Delete" entry is itself added to both menus and registered before the loop stops.
    ''' </summary>
    Private Sub CreateLithoMenus()
        Dim SubMenu As New ToolStripMenuItem
        Dim LoopID As Integer = 1

        ' Clearing first makes the registered lithology list hold only this pass's names, in menu
        ' order.
        ModZonePainting.ClearAllLitho()

        Dim bmp As Bitmap
        Dim MyLithoLoop As String
        Do
            bmp = New Bitmap(75, 11)
            Dim g As New clsGraphicOutput(Graphics.FromImage(bmp))
            g.Clear()
            MyLithoLoop = ModLithologies.DefLithoNET(g, LoopID.ToString, LoopID.ToString, 0.0#, 0.2, 0.0#, True)
            ModZonePainting.AddLitho(MyLithoLoop)
            UpdateMenu(LoopID, 1, "", MnuFirstLitho, LithologyToolStripMenuItem, bmp, MyLithoLoop, AddressOf Me.LithoMenuHandler)
            UpdateMenu(LoopID, 0, "", Nothing, SubMenu, bmp, MyLithoLoop, AddressOf Me.LithoMenuHandler)
            g = Nothing
            LoopID += 1
        Loop Until MyLithoLoop.Trim = "Delete"
        Me.InitContextMenu(SubMenu, LithologyContextMenu, True)
    End Sub
    ''' <summary>
    ''' Replaces the context menu's items with the drop-down items of Menus. With zero items the
    ''' array bound is -1, so the context menu ends up empty.
    ''' </summary>
    Private Sub InitContextMenu(ByVal Menus As ToolStripMenuItem, ByVal MyContextMenu As ContextMenuStrip, Optional ByVal CheckOnClick As Boolean = False)
        Dim MyArray(Menus.DropDownItems.Count - 1) As ToolStripItem
        Dim LoopCt As Integer
        MyContextMenu.Items.Clear()
        For LoopCt = 0 To Menus.DropDownItems.Count - 1
            ' Items are copied out first because a ToolStripItem has one owner, and adding it to
            ' the context menu removes it from Menus, which would shift the indexes of an in-place
            ' loop. The cast holds because UpdateMenu only adds ToolStripMenuItem objects.
            MyArray(LoopCt) = Menus.DropDownItems.Item(LoopCt)
            CType(MyArray(LoopCt), ToolStripMenuItem).CheckOnClick = CheckOnClick
        Next
        MyContextMenu.Items.AddRange(MyArray)
    End Sub

    ''' <summary>
    ''' The accessory, stringer, fossil, oil stain and porosity handlers first record the category
    ''' under "LithologyType", then the clicked item's Tag under the category key. The rounding,
    ''' sorting and Sneider handlers record only their own key.
    ''' </summary>
    Private Sub AccessoryMenuHandler(ByVal sender As Object, ByVal e As EventArgs) Handles MnuAccessoryMenuItem.Click
        Dim clickedItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        AddSelectedSymbol("LithologyType", "Accessory")
        AddSelectedSymbol("Accessory", clickedItem.Tag.ToString)
    End Sub
    Private Sub StringerMenuHandler(ByVal sender As Object, ByVal e As EventArgs) Handles MnuStringerMenuToolStripMenuItem.Click
        Dim clickedItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        AddSelectedSymbol("LithologyType", "Stringer")
        AddSelectedSymbol("Stringer", clickedItem.Tag.ToString)
    End Sub
    Private Sub FossilMenuHandler(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFossilMenuToolStripMenuItem.Click
        Dim clickedItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        AddSelectedSymbol("LithologyType", "Fossil")
        AddSelectedSymbol("Fossil", clickedItem.Tag.ToString)
    End Sub
    Private Sub OilStainMenuHandler(ByVal sender As Object, ByVal e As EventArgs) Handles OilStainToolStripMenuItem.Click
        Dim clickedItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        AddSelectedSymbol("LithologyType", "OS")
        AddSelectedSymbol("OS", clickedItem.Tag.ToString)
    End Sub
    Private Sub RoundingMenuHandler(ByVal sender As Object, ByVal e As EventArgs) Handles RoundingToolStripMenuItem.Click
        Dim clickedItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        AddSelectedSymbol("Round", clickedItem.Tag.ToString)
    End Sub
    ''' <summary>
    ''' The entry whose index equals StartIndex fills the given designer item without adding a
    ''' handler. Any other entry becomes a new item with Myhandler attached, unless its text equals
    ''' the delimiter.
    ''' </summary>
    Private Sub UpdateMenu(ByVal index As Integer, ByVal StartIndex As Integer, ByVal delimiter As String, ByVal MyFirstMenu As ToolStripMenuItem, ByVal MenuToAddTo As ToolStripMenuItem, ByVal bmp As Bitmap, ByVal txt As String, ByVal Myhandler As System.EventHandler)
        Select Case index
            Case StartIndex
                InitToolStripMenuItem(MyFirstMenu, bmp, txt)
            Case Else
                If txt <> delimiter Then
                    Dim NewMenu As New ToolStripMenuItem
                    InitToolStripMenuItem(NewMenu, bmp, txt)
                    AddHandler NewMenu.Click, Myhandler
                    MenuToAddTo.DropDownItems.Add(NewMenu)
                End If
        End Select
    End Sub
    Private Sub SortingMenuHandler(ByVal sender As Object, ByVal e As EventArgs) Handles SortingMenuToolStripMenuItem.Click
        Dim clickedItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        AddSelectedSymbol("Sort", clickedItem.Tag.ToString)
    End Sub

    Private Sub PorosityMenuHandler(ByVal sender As Object, ByVal e As EventArgs) Handles PorosityMenuToolStripMenuItem.Click
        Dim clickedItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        AddSelectedSymbol("LithologyType", "POR")
        AddSelectedSymbol("POR", clickedItem.Tag.ToString)
    End Sub

    Private Sub SneiderMenuHandler(ByVal sender As Object, ByVal e As EventArgs) Handles SneiderToolStripMenuItem.Click
        Dim clickedItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        AddSelectedSymbol("Sneider", clickedItem.Tag.ToString)
    End Sub
    Private Sub LeftDepthHandler(ByVal sender As Object, ByVal e As EventArgs) Handles LeftDepthMenuItem.Click
        Dim DepthValue As String
        Dim SlideValue As String
        Dim CoreValue As String
        Dim MyIndex As Integer

        Dim clickedItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)

        ' The static arrays are built once. The clicked caption must match an entry exactly, and
        ' its position picks the short code; for example, "Sidewall core" at position 3 gives
        ' "SI".
        Static depthtype() As String = New String() {"Normal Fault", "Reverse Fault", "Core", "Sidewall core", "Slide/Rotate", "Bit Orientation"}
        Static depthshort() As String = New String() {"NF", "RF", "CO", "SI", "SL", "BO"}
        MyIndex = Array.IndexOf(depthtype, clickedItem.Text)

        DepthValue = depthshort(MyIndex)

        ' CO and SL append the data read for the clicked track to the short code.
        If DepthValue = "CO" Then
            CoreValue = ModDepthColumnFunctions.GetCoreData(Me.ClickedTrackToEdit)
            DepthValue = DepthValue & CoreValue
        ElseIf DepthValue = "SL" Then
            SlideValue = ModDepthColumnFunctions.GetSlideData(Me.ClickedTrackToEdit)
            DepthValue = DepthValue & SlideValue
        ElseIf DepthValue = "BO" Then
            frmBitOrientation.ShowDialog()
            If frmBitOrientation.PressedOK = True Then AddSelectedSymbol("Depth_Bit", frmBitOrientation.BitOrientation) : AddSelectedSymbol("Depth_LS", "")
        Else
            AddSelectedSymbol("Depth_LS", DepthValue)
            AddSelectedSymbol("Depth_Bit", "")
        End If

        ' Resetting FastScrollTimer marks the next paint as freshly updated, and Refresh paints
        ' immediately.
        FastScrollTimer = 0
        PictureBox1.Refresh()
    End Sub

    Private Sub RightDepthHandler(ByVal sender As Object, ByVal e As EventArgs) Handles RightDepthMenuItem.Click
        Dim DepthValue As String
        Dim SlideValue As String
        Dim DSTValue As String
        Dim MyIndex As Integer

        Dim clickedItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)

        ' "DST" at position 1 maps to "D", whose branch appends the DST data for the clicked
        ' track. The other captions are stored under Depth_RS.
        Static depthtype() As String = New String() {"Casing", "DST", "Wireline", "Perforated"}
        Static depthshort() As String = New String() {"C", "D", "W", "P"}
        MyIndex = Array.IndexOf(depthtype, clickedItem.Text)

        DepthValue = depthshort(MyIndex)

        If DepthValue = "D" Then
            DSTValue = ModDepthColumnFunctions.GetDSTData(Me.ClickedTrackToEdit)
            DepthValue = DepthValue & DSTValue

        ElseIf DepthValue = "S" Then
            SlideValue = ModDepthColumnFunctions.GetSlideData(Me.ClickedTrackToEdit)
            DepthValue = DepthValue & SlideValue
        Else
            AddSelectedSymbol("Depth_RS", DepthValue)
        End If

        FastScrollTimer = 0
        PictureBox1.Refresh()

    End Sub
    Private Sub PictureBox1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint

        Dim Zoom As Double = 100

        Dim g As IGraphicsObject
        Dim rows As Integer
        Dim step_inc As Double

        ' Counts quarter-inch rows on screen: a 960-pixel box at 96 dpi is 10 inches, which is 40
        ' rows, plus 1 gives 41.
        rows = CInt((PictureBox1.Height / DPIy / 0.25) + 1)
        step_inc = CDbl(AllTracks.StepSize)

        g = New clsGraphicOutput(e.Graphics)

        Try
            ' pBusy is set during the label pass, so a paint arriving meanwhile returns before
            ' touching the layout.
            If pBusy Then Return

            PictureBox1.SuspendLayout()

            ' Each vertical scroll unit is a tenth of an inch, applied as an upward shift.
            AllTracks.Item("Rndr_Trans_Y") = -VScrollBar1.Value * 0.1
            AllTracks.Item("Rndr_Fast") = Me.FastScrollTimer

            ' The depth window starts 11 rows before the scroll position and ends one screen of
            ' rows after it; for example, value 20, step 1 and 41 rows give 9 to 61.
            AllTracks.Item("Rndr_startdepth") = (HScrollBar1.Value - 11) * step_inc
            AllTracks.Item("Rndr_stopdepth") = (HScrollBar1.Value + rows) * step_inc
            Zoom = GetZoom(txtZoom.Text)
            AllTracks.Item("Rndr_Scale") = Zoom
            AllTracks.Paint(CType(sender, PictureBox), e)

            UpdateRuler(HScrollBar1.Value, Zoom, 5, step_inc, 0.25)
            UpdateRuler2(VScrollBar1.Value, Zoom, 10, 0.1, 0.1)

            If txtDescription.Visible = False Then
                ' UpdateScreen sets Redraw to 0, which runs the label and image pass once and then
                ' moves to 1. UpdateCurvesOnly sets 2, and the Is > 1 case does nothing, so only
                ' tracks and rulers are redrawn.
                Select Case Me.Redraw
                    Case 0
                        pBusy = True
                        ModTextEntry.ClearLabelsFromScreen(PictureBox1)
                        ModTextEntry.UpdateTextInAllTracks(g, PictureBox1, Deleg, VScrollBar1.Value, HScrollBar1.Value, GetZoom(txtZoom.Text) / 100, AllTracks.AllTrackItems, LabelMenu)
                        ModImageEntry.ClearImagesFromScreen(PictureBox1)
                        ModImageEntry.UpdateImagesInAllTracks(g, PictureBox1, AllTracks, VScrollBar1.Value, HScrollBar1.Value, GetZoom(txtZoom.Text), LabelMenu)
                        pBusy = False
                        Redraw += 1
                    Case Is > 1
                End Select
            End If

            PictureBox1.ResumeLayout()

        Catch ex As Exception
            ' Restores pBusy and the layout so an error does not block later paints.
            pBusy = False
            PictureBox1.ResumeLayout()
            ErrorEvent(ex)
        End Try

        ' Returning focus to VScrollBar1 lets arrow and page keys reach its KeyDown handler.
        If Me.ContainsFocus = True Then Me.VScrollBar1.Focus()

    End Sub
    Private Function IsAformVisible() As Boolean

    End Function
    ''' <summary>
    ''' Up and Down move the vertical bar by SmallChange. Left and Right move the horizontal bar by
    ''' SmallChange, and PageUp and PageDown by LargeChange. Each move happens only within the bar's
    ''' Minimum and Maximum. Setting Value raises ValueChanged, which repaints, and Handled stops
    ''' default key processing.
    ''' </summary>
    Private Sub VScrollBar1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles VScrollBar1.KeyDown
        EnableMultiSelect(e.KeyValue)
        Select Case e.KeyValue
            Case System.Windows.Forms.Keys.Down
                If (VScrollBar1.Value + VScrollBar1.SmallChange <= VScrollBar1.Maximum) Then
                    VScrollBar1.Value += VScrollBar1.SmallChange
                End If
                e.Handled = True
            Case System.Windows.Forms.Keys.Up
                If (VScrollBar1.Value - VScrollBar1.SmallChange >= VScrollBar1.Minimum) Then
                    VScrollBar1.Value -= VScrollBar1.SmallChange
                End If
                e.Handled = True
            Case System.Windows.Forms.Keys.Right
                If (HScrollBar1.Value + HScrollBar1.SmallChange <= HScrollBar1.Maximum) Then
                    HScrollBar1.Value = HScrollBar1.Value + HScrollBar1.SmallChange
                End If
                e.Handled = True
            Case System.Windows.Forms.Keys.Left
                If (HScrollBar1.Value - HScrollBar1.SmallChange >= HScrollBar1.Minimum) Then
                    HScrollBar1.Value -= HScrollBar1.SmallChange
                End If
                e.Handled = True


            Case System.Windows.Forms.Keys.PageUp
                If (HScrollBar1.Value - HScrollBar1.LargeChange >= HScrollBar1.Minimum) Then
                    HScrollBar1.Value -= HScrollBar1.LargeChange
                End If
                e.Handled = True
            Case System.Windows.Forms.Keys.PageDown
                If (HScrollBar1.Value + HScrollBar1.LargeChange <= HScrollBar1.Maximum) Then
                    HScrollBar1.Value += HScrollBar1.LargeChange
                End If
                e.Handled = True

        End Select
    End Sub

    Private Sub VScrollBar1_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles VScrollBar1.PreviewKeyDown
        ' mono's vertical scroll bar takes no arrow key: it would only move the focus.
        If e.KeyCode = Keys.Left Or e.KeyCode = Keys.Right Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then e.IsInputKey = True
    End Sub

    Private Sub VScrollBar1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles VScrollBar1.KeyUp
        CancelMultiSelect(e.KeyValue)
    End Sub

    Private Sub VScrollBar1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles VScrollBar1.ValueChanged
        ' The timer is stopped while the synchronous repaint runs, and enabling it again starts a
        ' fresh interval.
        tmrTimerout.Enabled = False
        UpdateScreen()
        tmrTimerout.Enabled = True
    End Sub
    Public Sub UpdateScreen()
        ' Setting Redraw to 0 requests a new label and image pass on the next paint.
        Redraw = 0
        FastScrollTimer = 0
        PictureBox1.Invalidate()
        Me.Refresh()
    End Sub
    Public Sub UpdateCurvesOnly()
        ' A full update still waiting for its paint is kept: mono paints a quick click's mouse
        ' down only after its mouse up.
        If Redraw <> 0 Then Redraw = 2
        FastScrollTimer = 0
        PictureBox1.Invalidate()
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Draws the horizontal ruler with one tick every dx inches, counting from ScrollValue. Every
    ''' ModFactor-th count gets a longer tick and a label of count times inc.
    ''' </summary>
    Private Sub UpdateRuler(ByVal ScrollValue As Integer, ByVal Zoom As Double, ByVal ModFactor As Integer, ByVal inc As Double, ByVal dx As Double)

        Dim bmp As Bitmap
        Dim g As clsGraphicOutput
        Dim loopcnt As Integer
        Dim x As Double
        Dim MaxXDistance As Double

        bmp = New Bitmap(pctRuler.Width, pctRuler.Height)

        ' Get the length of the ruler in inches based on the picture width and Zoom
        ' Most of the time it should be a little wider than the physical ruler on Zoom > 100
        ' But less if the picture is wider than the print page
        MaxXDistance = (pctRuler.Width * (100 / Zoom) / DPIx)


        ' For example, 960 pixels at zoom 200 and 96 dpi gives 5 inches, so ticks fall at 0, 0.25,
        ' up to 5, which is 21 ticks. With scroll 20 and step 1, the first tick is labelled "20".
        loopcnt = ScrollValue
        x = 0

        Dim bmpGraphics As Graphics = Graphics.FromImage(bmp)
        g = New clsGraphicOutput(bmpGraphics)

        Static HRuler As Bitmap = Nothing
        Static LastRulerScrollValue As Integer = -1
        Static LastRulerPictureWidth As Integer = -1
        Static LastRulerZoom As Double

        ' When scroll, zoom (within 0.1) and width are unchanged, the cached image is shown again
        ' and the new bitmap is discarded undrawn.
        If LastRulerScrollValue = ScrollValue And Math.Abs(LastRulerZoom - Zoom) < 0.1 And LastRulerPictureWidth = pctRuler.Width Then
            pctRuler.Refresh()
            pctRuler.Image = HRuler
            bmpGraphics.Dispose()
            bmp.Dispose()
            Return
        End If

        LastRulerScrollValue = ScrollValue
        LastRulerZoom = Zoom
        LastRulerPictureWidth = pctRuler.Width

        g.Clear(Color.Yellow)
        ' Only the horizontal axis is stretched by Zoom, so inch coordinates follow the zoom along
        ' the ruler.
        g.Stretch(Zoom, 100)
        g.DrawingUnits = GraphicsUnit.Inch
        g.PenColor = Color.Black
        g.LineWidth = 2

        While x <= MaxXDistance
            If loopcnt Mod ModFactor = 0 Then

                g.DrawString(x, 0.01, x + 1, 0.2, CInt((loopcnt * inc)).ToString.Trim, 10)
                g.Line(x, 0.1, x, 0.35)
            Else

                g.Line(x, 0.2, x, 0.35)
            End If

            loopcnt += 1
            x += dx
        End While
        ' The old cache is detached from the control before disposal. A clone is kept because bmp
        ' is disposed at the end.
        If HRuler IsNot Nothing Then
            pctRuler.Image = Nothing
            HRuler.Dispose()
        End If
        HRuler = CType(bmp.Clone, Bitmap)
        pctRuler.Refresh()
        ' Draws directly on the control surface so the new ruler appears without waiting for a
        ' paint.
        Using rulerGraphics As Graphics = pctRuler.CreateGraphics
            rulerGraphics.DrawImageUnscaled(bmp, 0, 0)
        End Using
        g = Nothing
        bmpGraphics.Dispose()
        bmp.Dispose()
    End Sub
    ''' <summary>
    ''' Draws the vertical ruler with a tick every dy inches and a labelled long tick every
    ''' modFactor-th count. For example, scroll 35 with inc 0.1 puts the first label at count 40,
    ''' showing "4", at y 0.5.
    ''' </summary>
    Private Sub UpdateRuler2(ByVal ScrollValue As Integer, ByVal Zoom As Double, ByVal modFactor As Integer, ByVal inc As Double, ByVal dy As Double)

        Dim bmp As Bitmap
        Dim g As clsGraphicOutput
        Dim loopcnt As Integer
        Dim y As Double
        Dim MaxDepth As Double

        bmp = New Bitmap(pctRuler2.Width, pctRuler2.Height)
        ' same as PictureBox1.Height / DPIy / Zoom percent * 100
        MaxDepth = pctRuler2.Height * (100 / Zoom) / DPIy
        loopcnt = ScrollValue
        y = 0

        Dim bmpGraphics As Graphics = Graphics.FromImage(bmp)
        g = New clsGraphicOutput(bmpGraphics)

        Static VRuler As Bitmap = Nothing
        Static LastRuler2ScrollValue As Integer = -1
        Static LastRuler2PictureHeight As Integer = -1
        Static LastRuler2Zoom As Double

        If LastRuler2ScrollValue = ScrollValue And Math.Abs(LastRuler2Zoom - Zoom) < 0.1 And LastRuler2PictureHeight = pctRuler2.Height Then
            pctRuler2.Refresh()
            pctRuler2.Image = VRuler
            bmpGraphics.Dispose()
            bmp.Dispose()
            Return
        End If
        LastRuler2ScrollValue = ScrollValue
        LastRuler2Zoom = Zoom
        LastRuler2PictureHeight = pctRuler2.Height

        g.Clear(Color.Yellow)
        ' Only the vertical axis is stretched by Zoom here.
        g.Stretch(100, Zoom)
        g.DrawingUnits = GraphicsUnit.Inch
        g.PenColor = Color.Black
        g.LineWidth = 2
        While y <= MaxDepth
            If loopcnt Mod modFactor = 0 Then
                g.DrawString(0.01, y, 0.5, y + 0.2, CInt((loopcnt * inc) + 0.001).ToString.Trim, 10)
                g.Line(0.1, y, 0.35, y)
            Else

                g.Line(0.2, y, 0.35, y)
            End If
            loopcnt += 1
            y += dy
        End While
        If VRuler IsNot Nothing Then
            pctRuler2.Image = Nothing
            VRuler.Dispose()
        End If
        VRuler = CType(bmp.Clone, Bitmap)
        pctRuler2.Refresh()
        Using rulerGraphics As Graphics = pctRuler2.CreateGraphics
            rulerGraphics.DrawImageUnscaled(bmp, 0, 0)
        End Using
        g = Nothing
        bmpGraphics.Dispose()
        bmp.Dispose()
    End Sub

    Private Sub tmrTimerout_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrTimerout.Tick
        Static Dummy As Long = 0
        Dim Result As Microsoft.VisualBasic.MsgBoxResult

        ' FastScrollTimer counts ticks since the last UpdateScreen reset, and paint hands it to
        ' the renderer as Rndr_Fast. At 12 ticks a full refresh runs. Capping at 20 keeps it past
        ' 12, so that refresh is not repeated until the next reset.
        FastScrollTimer += 1

        ' Dummy is never reset, so the save check below fires on every 3000th tick.
        Dummy += 1
        Select Case FastScrollTimer
            Case 12
                PictureBox1.Refresh()


            Case Is > 20
                FastScrollTimer = 20

        End Select


        Application.DoEvents()
        If Dummy Mod 3000 = 0 Then
            If m_LastSavedFileName.Trim = "" Then
                ' The timer is paused while the message box is open so ticks do not re-enter.
                ' Cancel simply continues, and the prompt returns 3000 ticks later.
                tmrTimerout.Enabled = False
                Result = MsgBox("It is time to save your new file", MsgBoxStyle.OkCancel)
                If Result = MsgBoxResult.Ok Then SaveAs()
                tmrTimerout.Enabled = True
            Else
                SaveLast()
            End If
        End If

    End Sub

    Private Sub HScrollBar1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles HScrollBar1.ValueChanged

        tmrTimerout.Enabled = False
        UpdateScreen()
        tmrTimerout.Enabled = True
    End Sub
    Private Sub pctRuler_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pctRuler.MouseDown

        Dim pt As Point
        ' With the ruler disabled, any track selected for resizing is dropped.
        If RulerEnable = False Then
            ClickedTrackResizing = Nothing
            Exit Sub
        End If
        ' A drag starts only with the left button while MouseMove has set the resize cursor. X =
        ' -1 marks that no rubber-band line is on screen yet.
        If e.Button = System.Windows.Forms.MouseButtons.Left And pctRuler.Cursor = Cursors.SizeWE Then
            pt.X = e.X
            pt.Y = e.Y
            LastRulerPtFrom.X = -1
            DrawRulerLine(pt)
            MouseDownEvent = True
        End If

    End Sub

    Private Sub pctRuler_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pctRuler.MouseMove

        Dim pt As Point

        If RulerEnable = False Then Exit Sub

        If e.Button = System.Windows.Forms.MouseButtons.Left And MouseDownEvent = True Then
            pt.X = e.X
            pt.Y = e.Y
            DrawRulerLine(pt)
            Exit Sub
        End If
        Dim wid As Double
        Dim x As Double

        ' Converts the pointer to inches: scroll 20, X 192, zoom 200 and 96 dpi give 2 + 96 / 96 =
        ' 3.
        wid = ((HScrollBar1.Value * 0.1) + ((e.X * (100 / GetZoom(txtZoom.Text))) / DPIx))
        SelectTrackToResize(wid)

        If Not ClickedTrackResizing Is Nothing Then
            x = CDbl(ClickedTrackResizing.Item("Left")) + CDbl(ClickedTrackResizing.Item("Width"))

            ' With Left 1 and Width 2, the edge is at 3, so any position past 2.8 over that track
            ' shows the resize cursor.
            If wid > x - 0.2 Then
                pctRuler.Cursor = Cursors.SizeWE

            Else
                pctRuler.Cursor = Cursors.Default
            End If
        Else
            pctRuler.Cursor = Cursors.Default

        End If

    End Sub
    Private Sub pctRuler_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pctRuler.MouseUp

        If RulerEnable = False Then Exit Sub
        If e.Button = System.Windows.Forms.MouseButtons.Right Then Exit Sub
        If pctRuler.Cursor <> Cursors.SizeWE Then Exit Sub
        ' Drawing the reversible line again at its last position erases it.
        If LastRulerPtFrom.X <> -1 Then
            ControlPaint.DrawReversibleLine(LastRulerPtFrom, LastRulerPtTo, Color.Red)
            LastRulerPtFrom.X = -1
        End If
        If MouseDownEvent = True Then
            MouseDownEvent = False
            ' The pointer X is scaled to 100% zoom pixels before ResizeTracks turns it into
            ' inches.
            ResizeTracks(e.X * 100.0 / GetZoom(txtZoom.Text))
            UpdateScreen()
        End If

    End Sub
    ''' <summary>
    ''' Sets the selected track's width to the distance from its Left to the pointer, using the
    ''' scroll offset in tenths plus y / DPIy. The Width to UnitWidth ratio is kept.
    ''' </summary>
    Private Sub ResizeTracks(ByVal y As Double)
        Dim Pixels As Double

        Dim TotalWidth As Double
        Dim UnitPerPixel As Double
        Dim tempWidth As Double
        Dim Units As Double

        Select Case True

            Case Not IsNothing(ClickedTrackResizing)
                Pixels = CDbl((VScrollBar1.Value * 0.1) + (y / DPIy))
                TotalWidth = CDbl(ClickedTrackResizing.Item("Width"))
                tempWidth = CDbl(ClickedTrackResizing.Item("UnitWidth"))
                ' For example, Width 2 and UnitWidth 4 give a ratio of 0.5, so a new width of 3
                ' sets UnitWidth to 6.
                UnitPerPixel = TotalWidth / tempWidth
                Units = Pixels - CDbl(ClickedTrackResizing.Item("Left"))

                ' Widths under half an inch are ignored and leave the track unchanged.
                If Units >= 0.5 Then
                    ClickedTrackResizing.Item("Width") = Units
                    ClickedTrackResizing.Item("UnitWidth") = Units / UnitPerPixel
                    ' The tracks are re-sorted after a width change, before the screen is updated.
                    AllTracks.ReSortTracks()
                    Me.UpdateScreen()
                End If
        End Select
    End Sub

    Private Sub SelectTrackToResize(ByVal x As Double)

        ' Returns Nothing when no track lies at x, and MouseMove then resets the cursor to
        ' default.
        ClickedTrackResizing = AllTracks.GetTrackByX(x)
    End Sub

End Class
