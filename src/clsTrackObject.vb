' Holds a set of track items and string-keyed render settings together in one hashtable, draws the
' tracks to the screen, printer pages or a bitmap, and exports their lithology data as XML text.
' The three Paint overloads hand off to TrackPaint, TrackPrint and TrackWeb. Each reads settings
' such as "Rndr_Scale" and "Rndr_Trans_Y", sets up a graphics output and calls Render. Render
' pushes the shared settings into every track, clips and draws each one, and records the furthest
' y and depth reached. TrackPrint reads those values and rewrites "Hrd_LastY", "Rndr_Trans_Y" and
' "Rndr_startdepth" so the next page continues where this one stopped.
Option Strict Off
Option Explicit On
<Serializable()> Public Class clsTrackObject
    Implements IAggregates, IGUIEvents

    Private Const TRACKKEY As String = "TrackKey"
    ''' <summary>
    ''' Holds both the clsTrackItem objects and plain setting values such as "Rndr_Scale" under
    ''' their keys; every loop over it filters with a TypeOf check so settings are skipped.
    ''' </summary>
    Private m_TrackItems As Hashtable
    ''' <summary>
    ''' Furthest y and depth reached by any track during the last Render; reset to -99999 at its
    ''' start so the first track's values always replace them.
    ''' </summary>
    Private m_LastYRendered As Double
    Private m_LastDepthRendered As Double
    ''' <summary>
    ''' Set True by the print and bitmap paths and False by the screen path; Render only makes the
    ''' extra printer text and image calls when it is True.
    ''' </summary>
    Private m_TextToPrinter As Boolean
    Private m_StepSize As Double

    ''' <summary>
    ''' Copy of the last screen bitmap, plus the translation and start depth it was drawn with, so
    ''' TrackPaint can redraw without rendering when nothing relevant has moved.
    ''' </summary>
    Private cachedImageCube As Bitmap
    Private CachedStartDepth As Double
    Private CachedY As Double
    Private CachedX As Double

    Property StepSize() As Double
        Get
            ' A zero step size is stored as 1 on first read, so callers dividing by or stepping
            ' with it never see zero.
            If m_StepSize = 0 Then
                m_StepSize = 1
            End If
            StepSize = m_StepSize
        End Get

        Set(ByVal Value As Double)
            m_StepSize = Value
        End Set
    End Property
    Public ReadOnly Property LastDepthRendered() As Double
        Get
            LastDepthRendered = m_LastDepthRendered
        End Get
    End Property
    Public ReadOnly Property LastYRendered() As Double
        Get
            LastYRendered = m_LastYRendered
        End Get
    End Property

    ''' <summary>
    ''' Capacity 20 is only an initial size; the hashtable grows as entries are added.
    ''' </summary>
    Public Sub New()
        MyBase.new()
        m_TrackItems = New Hashtable(20)

    End Sub

    Public Sub Add(ByVal key As String, ByVal value As Object) Implements IAggregates.Add


        ' Hashtable.Add throws when the key already exists; use the Item setter to replace an
        ' entry instead.
        m_TrackItems.Add(key, value)

    End Sub

    Public Sub Clear() Implements IAggregates.Clear
        Me.m_TrackItems.Clear()
    End Sub

    Public ReadOnly Property Count() As Integer Implements IAggregates.Count
        Get
            Count = Me.m_TrackItems.Count
        End Get
    End Property

    ''' <summary>
    ''' Integer and string keys are distinct in the hashtable, so key 5 and key "5" refer to
    ''' different entries; a missing key reads as Nothing rather than throwing.
    ''' </summary>
    Default Public Property Item(ByVal key As Integer) As Object
        Get
            If Me.m_TrackItems.ContainsKey(key) Then
                Item = Me.m_TrackItems.Item(key)
            Else
                Item = Nothing
            End If
        End Get
        Set(ByVal Value As Object)
            ' Assigning through the indexer adds the key if it is absent and replaces the value if
            ' it exists.
            Me.m_TrackItems.Item(key) = Value
        End Set
    End Property

    Default Public Property Item(ByVal key As String) As Object
        Get
            If Me.m_TrackItems.ContainsKey(key) Then
                Item = Me.m_TrackItems.Item(key)
            Else
                Item = Nothing
            End If

        End Get
        Set(ByVal Value As Object)
            Me.m_TrackItems.Item(key) = Value
        End Set
    End Property

    ''' <summary>
    ''' Removing a key that is not present does nothing.
    ''' </summary>
    Public Sub Remove(ByVal key As Integer) Implements IAggregates.Remove
        If Me.m_TrackItems.ContainsKey(key) Then
            Me.m_TrackItems.Remove(key)
        End If

    End Sub

    Public Sub Remove(ByVal key As String) Implements IAggregates.Remove
        If Me.m_TrackItems.ContainsKey(key) Then
            Me.m_TrackItems.Remove(key)
        End If
    End Sub

#Region "GUIEvents Interface"
    ''' <summary>
    ''' Draws every track onto objgraphics starting at y. Afterward LastYRendered and
    ''' LastDepthRendered hold the maximum values reported by any track, which the print and bitmap
    ''' paths use to decide where the next page starts. Tracks are visited in hashtable order, which
    ''' is not the order they were added.
    ''' </summary>
    Public Sub Render(ByVal objgraphics As IGraphicsObject, ByVal y As Double)


        Dim ee As IDictionaryEnumerator
        Dim ff As DictionaryEntry
        Dim TrackItem As clsTrackItem
        Dim leftpos, newy, newdepth As Double
        Dim l As Double
        Dim leftindent As Double
        Dim Width As Double
        Dim newunitheight As Double
        Width = objgraphics.Width
        l = y  ' we want to start from beginning of track 
        m_LastYRendered = -99999
        m_LastDepthRendered = -99999

        ' Writes the field directly instead of going through the StepSize property, with the same
        ' rule that zero becomes 1.
        If Me.m_StepSize = 0 Then
            Me.m_StepSize = 1
        End If

        ee = Me.m_TrackItems.GetEnumerator

        While ee.MoveNext
            ff = ee.Current
            If TypeOf (ff.Value) Is clsTrackItem Then
                TrackItem = ff.Value
                ' Each track receives the container's depth window, scale and vertical translation
                ' before drawing, so all tracks line up on the same depth axis.
                TrackItem.Item("Rndr_startdepth") = Me.Item("Rndr_startdepth")
                TrackItem.Item("Rndr_stopdepth") = Me.Item("Rndr_stopdepth")
                TrackItem.Item("Rndr_Scale") = Me.Item("Rndr_Scale")
                TrackItem.Item("Rndr_Trans_Y") = Me.Item("Rndr_Trans_Y")

                TrackItem.StepSize = Me.m_StepSize

                newunitheight = Me.Item("Rndr_UnitHeight")
                ' A unit height of 0.005 or less, including a missing setting read as 0, leaves
                ' the track's own UnitHeight unchanged.
                If newunitheight > 0.005 Then
                    TrackItem.Item("UnitHeight") = newunitheight
                End If

                'need to set clipping region so each track does not overlap
                leftindent = CDbl(TrackItem.Item("Width")) + 0.01
                ' The clip band starts 0.02 before the track's Left and spans its Width plus 0.03.
                ' For example, Left 0.25 and Width 1.5 clip from 0.23 to 1.76, so neighbouring
                ' tracks cannot draw over each other.
                leftpos = TrackItem.Item("Left")
                objgraphics.SetClippingRegion(l, leftpos - 0.02, Width - l, leftindent + 0.02)

                objgraphics.StartY(l)


                TrackItem.Render(objgraphics, y)
                ' The clip is cleared after each track so the next track's SetClippingRegion
                ' starts from an unclipped surface.
                objgraphics.ClearRegion()
                newy = TrackItem.LastYRendered
                newdepth = TrackItem.LastDepthRendered
                ' Keeps the largest y and depth over all tracks, so a page is treated as finished
                ' only as far as its longest track reached.
                If newy > m_LastYRendered Then
                    m_LastYRendered = newy
                End If
                If newdepth > m_LastDepthRendered Then
                    m_LastDepthRendered = newdepth
                End If


                If m_TextToPrinter Then
                    UpdateTextToPrinter(objgraphics, TrackItem, newunitheight, y)
                    UpdateImagesToPrinter(objgraphics, TrackItem, newunitheight, y)
                End If
            End If
        End While

    End Sub

    ''' <summary>
    ''' Screen paint path; all work happens in TrackPaint.
    ''' </summary>
    Public Sub Paint(ByVal sender As System.Windows.Forms.PictureBox, ByVal e As System.Windows.Forms.PaintEventArgs) Implements IGUIEvents.Paint
        TrackPaint(sender, e)

    End Sub

    ''' <summary>
    ''' Printer path; called once per page by a PrintDocument handler, which reads e.HasMorePages
    ''' afterward.
    ''' </summary>
    Public Sub Paint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal Canvas As IGraphicsObject)

        TrackPrint(sender, e, Canvas)

    End Sub

    ''' <summary>
    ''' Bitmap path; renders the whole log into the caller's bitmap through TrackWeb.
    ''' </summary>
    Public Sub Paint(ByRef Out As System.Drawing.Bitmap)
        TrackWeb(Out)
    End Sub
    ''' <summary>
    ''' Renders onto an existing bitmap with printer-style output (colour on, printer text on),
    ''' starting at the stored "Hrd_LastY". It then resets that entry to 0. The Graphics object is
    ''' disposed on every exit path.
    ''' </summary>
    Private Sub TrackWeb(ByRef Out As Bitmap)

        Dim g As Graphics
        Dim LastY, hsideborder As Double
        Dim Transx, Transy As Double
        Dim width, Scaling As Double
        Dim FaxDepth, FaxY As Double
        Dim UnitHeight As Double
        Dim pageOut As clsGraphicOutput
        Transx = Me.Item("Rndr_Trans_X")
        Transy = Me.Item("Rndr_Trans_Y")

        hsideborder = LogWidth() + 0.5
        width = Out.Height / 96 ' dots i will have
        LastY = Me.Item("Hrd_LastY")

        g = Graphics.FromImage(Out)
        pageOut = New clsGraphicOutput(g)
        Scaling = Me.Item("Rndr_Scale")
        UnitHeight = Me.Item("Rndr_UnitHeight")
        m_TextToPrinter = True
        pageOut.RenderInColor = True

        ' Count includes setting entries, so this exit only happens when the table is completely
        ' empty; a scale under 10 also aborts the render.
        If Count = 0 Then g.Dispose() : Exit Sub
        If Scaling < 10 Then g.Dispose() : Exit Sub

        pageOut.Scale = Scaling 'pic size * scale = resultant resolution on bitmap
        pageOut.ClearRegion()

        pageOut.DrawingUnits = GraphicsUnit.Inch
        ' The horizontal translation is ignored here and forced to 0, so the bitmap always starts
        ' at the log's left edge.
        Transx = 0
        pageOut.Translate(Transx, Transy)
        Render(pageOut, LastY)
        pageOut.StartY(0)

        Me.Item("Hrd_LastY") = 0

        FaxDepth = Me.LastDepthRendered
        FaxY = Me.LastYRendered
        g.Dispose()


    End Sub

    ''' <summary>
    ''' Prints one page and decides whether another is needed. The page offset and start depth for
    ''' the next page are written back into the settings table ("Hrd_LastY", "Rndr_Trans_Y",
    ''' "Rndr_startdepth"), so successive calls walk down the log page by page until the stop depth
    ''' is reached.
    ''' </summary>
    Private Sub TrackPrint(ByVal Sender As Object, ByRef e As System.Drawing.Printing.PrintPageEventArgs, ByVal Canvas As IGraphicsObject)
        Dim FitToWidth As String
        Dim LogWidthInGraphUnit As Double
        Dim Compression As Double
        Dim newy, LastY, hsideborder As Double
        Dim Transx, Transy As Double
        Dim width, Scaling As Double
        Dim FaxY As Double
        Dim UnitHeight As Double
        Dim depth As Double


        Transx = Me.Item("Rndr_Trans_X")
        Transy = Me.Item("Rndr_Trans_Y")
        FitToWidth = Me.Item("hdrFitToWidth")
        width = Me.Item("hdrWidth")

        ' LogWidth plus a 0.5 margin; later code subtracts the 0.5 again to get the bare total
        ' track width.
        hsideborder = LogWidth() + 0.5

        Compression = e.Graphics.VisibleClipBounds.Height / 100  ' dots i will have
        LastY = Me.Item("Hrd_LastY")

        Scaling = Me.Item("Rndr_Scale")
        If Me.m_StepSize = 0 Then Me.m_StepSize = 1
        UnitHeight = Me.Item("Rndr_UnitHeight")
        m_TextToPrinter = True
        Canvas.RenderInColor = True

        If Count = 0 Then Exit Sub

        If Scaling < 10 Then Exit Sub

        Canvas.Scale = Scaling 'pic size * scale = resultant resolution on bitmap
        Canvas.ClearRegion()
        Canvas.DrawingUnits = GraphicsUnit.Inch  'set so graphics output translated to output
        'coordinates in inches

        Transx = 0
        ' The translation places the log inside the canvas height less the log's width and margin;
        ' if the log is wider than the canvas, the offset is clamped to 0 instead of going
        ' negative.
        Transy = Canvas.Height - hsideborder
        If Transy < 0 Then
            Transy = Canvas.Height - (hsideborder + Transy / 2 - 0.4)
            Transy = 0
        End If
        Canvas.Translate(Transx, Transy)

        ' Shrinks the output only when the tracks are wider than "hdrWidth" and the header asks
        ' for "Fit". For example, total track width 10 and width 8 gives 80, so the canvas is
        ' stretched to 80 percent in that direction.
        If hsideborder - 0.5 > width And FitToWidth = "Fit" Then
            LogWidthInGraphUnit = (width / (hsideborder - 0.5)) * 100
            Canvas.Stretch(100, LogWidthInGraphUnit)
        End If

        ' Legends take 1.5 units starting at LastY. If they still end within the canvas, the flag
        ' is cleared and the tracks follow on this page. Otherwise the overflow past the canvas is
        ' stored as the next page's starting offset, another page is requested, and the tracks are
        ' not drawn on this one.
        If m_Drawlegend Then 'need to reset pic for legend
            RenderAllLegends(Canvas, Me, LastY)
            LastY = LastY + 1.5
            If LastY <= Canvas.Width Then
                m_Drawlegend = False
            Else
                Me.Item("Hrd_LastY") = LastY - 1.5 - Canvas.Width
                Me.Item("Rndr_Trans_Y") = 0
                e.HasMorePages = True
                ' Only clears the local copy of the parameter; the caller's reference is
                ' unaffected.
                Canvas = Nothing
                Exit Sub
            End If
        End If

        Render(Canvas, LastY)
        Canvas.StartY(0)

        ' Cleared so the next page starts at 0 unless the branch below sets a continuation offset.
        Me.Item("Hrd_LastY") = 0

        depth = Me.LastDepthRendered
        FaxY = Me.LastYRendered

        ' More log remains below this page. The next page starts 11 units earlier in both y and
        ' depth, so rows overlap across pages. For example, depth 1200 with step 0.5 sets the next
        ' start depth to 1194.5.
        If depth < CDbl(Me.Item("Rndr_stopdepth")) Then   'If lastYprinted < length of track then 
            newy = FaxY - Canvas.Width - (11 * UnitHeight)
            Me.Item("Hrd_LastY") = newy
            Me.Item("Rndr_Trans_Y") = 0
            Me.Item("Rndr_startdepth") = depth - (11 * Me.m_StepSize)
            e.HasMorePages = True
        Else    ' else we are done... 
            ' Log finished: converts the depth overshoot past the stop depth into drawing units
            ' and whites out everything beyond the stop. For example, depth 1205, stop 1200, unit
            ' height 0.1 and step 1 give 0.5, so the white rectangle starts at FaxY - 0.49.
            newy = ((depth - CDbl(Me.Item("Rndr_stopdepth"))) * UnitHeight) / StepSize
            e.HasMorePages = False
            Canvas.PenColor = Color.White
            Canvas.BrushColor = Color.White
            Canvas.Rectangle(FaxY - newy + 0.01, 0, Canvas.Width + 1, Canvas.Height + 0.01, True)
        End If
        Canvas = Nothing
    End Sub

    ''' <summary>
    ''' Draws the visible tracks into an off-screen bitmap and blits it to the PictureBox. When
    ''' size, translation and start depth are unchanged and "Rndr_Fast" is above 15, the previous
    ''' bitmap is reused without rendering. Printer text is turned off for this path.
    ''' </summary>
    Private Sub TrackPaint(ByVal sender As System.Windows.Forms.PictureBox, ByVal e As System.Windows.Forms.PaintEventArgs)

        Dim bitm As Bitmap
        Dim g As Graphics
        Dim start_depth As Double
        Dim Compression As Double
        Dim Transx, Transy As Double
        Dim Scaling As Double
        Dim PageOut As clsGraphicOutput
        Dim Fast As Integer


        start_depth = Me.Item("Rndr_startdepth")

        Scaling = Me.Item("Rndr_Scale")
        If Scaling < 10 Then Exit Sub
        ' The bitmap grows as scale drops below 100, and never shrinks below the control size. For
        ' example, scale 50 on a 400x300 box gives an 800x600 bitmap; scale 200 would give 0.5,
        ' which is clamped to 1.
        Compression = 100 / Scaling
        If Compression < 1 Then Compression = 1
        bitm = New Bitmap(CType(sender.Width * Compression, Integer), CType(sender.Height * Compression, Integer))
        g = Graphics.FromImage(bitm)
        PageOut = New clsGraphicOutput(g)

        PageOut.RenderInColor = True
        Fast = Me.Item("Rndr_Fast")
        Transx = Me.Item("Rndr_Trans_X")
        Transy = Me.Item("Rndr_Trans_Y")
        If Count = 0 Then
            g.Dispose()
            bitm.Dispose()
            Exit Sub
        End If
        ' With "Rndr_Fast" below 7, drawing happens at a fixed scale of 100 and the screen
        ' Graphics is scaled by Scaling/100 afterward; otherwise the scale is applied while
        ' rendering.
        If Fast < 7 Then
            PageOut.Scale = 100
        Else

            PageOut.Scale = Scaling 'pic size * scale = resultant resolution on bitmap
        End If
        m_TextToPrinter = False
        PageOut.Clear()

        PageOut.DrawingUnits = GraphicsUnit.Inch


        PageOut.Translate(Transx, Transy)

        If Not cachedImageCube Is Nothing Then

            ' Translations and start depth count as unchanged within 0.05, so small scroll jitter
            ' still reuses the cache; the cache is only used when "Rndr_Fast" exceeds 15.
            If cachedImageCube.Width = bitm.Width And _
                cachedImageCube.Height = bitm.Height And _
                Math.Abs(CachedX - Transx) < 0.05 And _
                Math.Abs(CachedY - Transy) < 0.05 And _
                Math.Abs(CachedStartDepth - start_depth) < 0.05 And _
                Fast > 15 Then

                e.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighSpeed
                e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.None

                e.Graphics.DrawImageUnscaled(cachedImageCube, 0, 0)
                g.Dispose()
                bitm.Dispose()
                Exit Sub
            End If
        End If
        ' The screen path always renders from y = -2.75 instead of a stored page offset.
        Me.Render(PageOut, -2.75)

        e.Graphics.Clear(Color.White)
        e.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighSpeed
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.None
        If Fast < 7 Then e.Graphics.ScaleTransform(Scaling / 100, Scaling / 100)


        e.Graphics.DrawImageUnscaled(bitm, 0, 0)
        CachedY = Transy
        CachedX = Transx
        CachedStartDepth = start_depth
        ' The old cached bitmap is disposed before being replaced by a clone, because the working
        ' bitmap itself is disposed just below.
        If Not cachedImageCube Is Nothing Then cachedImageCube.Dispose()
        cachedImageCube = CType(bitm.Clone, Bitmap)

        g.Dispose()
        bitm.Dispose()
        PageOut = Nothing
    End Sub

#End Region


    Public ReadOnly Property AllTrackItems() As clsTrackItem()
        Get
            AllTrackItems = AllTracks()
        End Get
    End Property

    ''' <summary>
    ''' The array is sized to every entry in the table, including settings, so only the first slots
    ''' hold tracks and the rest stay Nothing. For example, 3 tracks and 5 settings give a length of
    ''' 8 with slots 3 to 7 empty, so callers stop at the first Nothing.
    ''' </summary>
    Private Function AllTracks() As clsTrackItem()
        Dim dd As IDictionaryEnumerator
        Dim ee As DictionaryEntry
        Dim track As clsTrackItem
        Dim counter As Integer
        Dim tracks(m_TrackItems.Count - 1) As clsTrackItem

        counter = 0

        dd = Me.m_TrackItems.GetEnumerator

        While dd.MoveNext
            ee = dd.Current
            If TypeOf (ee.Value) Is clsTrackItem Then
                track = ee.Value
                tracks(counter) = track
                counter += 1
            End If
        End While

        AllTracks = tracks
    End Function

    Public ReadOnly Property GetNewTrackKey() As String
        Get
            GetNewTrackKey = NewTrackKey()
        End Get
    End Property

    ''' <summary>
    ''' Returns the first unused key from "TrackKey0" to "TrackKey100", checked in order; if all 101
    ''' keys are taken, it returns an empty string.
    ''' </summary>
    Private Function NewTrackKey() As String
        Dim keyIndex As Integer = 0

        Do
            If Me.Item(TRACKKEY & keyIndex.ToString.Trim) Is Nothing Then
                NewTrackKey = TRACKKEY & keyIndex.ToString.Trim
                Exit Function
            End If
            keyIndex = keyIndex + 1
        Loop Until keyIndex > 100
        NewTrackKey = ""
    End Function

    ''' <summary>
    ''' Returns the first track, in hashtable order, whose IsInTrack accepts x, or Nothing when no
    ''' track contains it.
    ''' </summary>
    Public Function GetTrackByX(ByVal x As Double) As clsTrackItem
        Dim dd As IDictionaryEnumerator
        Dim ee As DictionaryEntry
        Dim track As clsTrackItem

        dd = Me.m_TrackItems.GetEnumerator

        While dd.MoveNext
            ee = dd.Current
            If TypeOf (ee.Value) Is clsTrackItem Then
                track = ee.Value
                If track.IsInTrack(x) Then
                    GetTrackByX = track
                    Exit Function
                End If
            End If
        End While

        GetTrackByX = Nothing
    End Function

    ''' <summary>
    ''' Sorts the tracks with a clsTrackItem instance as the comparer, then lays them side by side
    ''' from 0.25 by accumulating widths. For example, widths 1.0 and 2.0 give Left values of 0.25
    ''' and 1.25. The loop stops at the empty trailing slots left by AllTracks.
    ''' </summary>
    Public Sub ReSortTracks()
        Dim tracks() As clsTrackItem
        Dim acount As Integer
        Dim leftpos As Double

        tracks = AllTrackItems()
        leftpos = 0.25

        System.Array.Sort(tracks, New clsTrackItem)

        Do
            If acount >= tracks.Length OrElse tracks(acount) Is Nothing Then
                Exit Do
            End If
            tracks(acount).Item("Left") = leftpos
            leftpos = leftpos + CDbl(tracks(acount).Item("Width"))
            acount = acount + 1
        Loop
    End Sub

#Region "GUIEvents Interface"

    Public Sub MouseDblClick(ByVal sender As System.Windows.Forms.PictureBox, ByVal e As System.EventArgs) Implements IGUIEvents.MouseDblClick

    End Sub

    Public Sub MouseUp(ByVal sender As System.Windows.Forms.PictureBox, ByVal e As System.Windows.Forms.MouseEventArgs) Implements IGUIEvents.MouseUp

    End Sub

    Public Sub MouseDown(ByVal x As Double, ByVal y As Double, ByVal SelectedItems As clsAllSelectedItems) Implements IGUIEvents.MouseDown

    End Sub

    ''' <summary>
    ''' Combines the depth range of all tracks. With no tracks, the sentinels come back unchanged:
    ''' MinDepth 99999 and MaxDepth -99999.
    ''' </summary>
    Public Sub FindDepthLimits(ByRef MinDepth As Double, ByRef MaxDepth As Double)
        Dim ee As IDictionaryEnumerator
        Dim ff As DictionaryEntry
        Dim TrackItem As clsTrackItem
        Dim max As Double = -99999
        Dim min As Double = 99999
        Dim tempmin, tempmax As Double

        ee = Me.m_TrackItems.GetEnumerator

        While ee.MoveNext
            ff = ee.Current
            If TypeOf (ff.Value) Is clsTrackItem Then
                TrackItem = DirectCast(ff.Value, clsTrackItem)
                TrackItem.FindDepthLimits(tempmax, tempmin)
                If tempmax > max Then
                    max = tempmax
                End If
                If tempmin < min Then
                    min = tempmin
                End If
            End If
        End While
        MaxDepth = max
        MinDepth = min
    End Sub

    Public Sub MouseMove(ByVal x As Double, ByVal y As Double, ByVal SelectedItems As clsAllSelectedItems) Implements IGUIEvents.MouseMove

    End Sub

    ''' <summary>
    ''' Each track gets the container's step size, with zero read as 1 through the property, before
    ''' moving its start depth; the same pattern is used for end depth and template setup below.
    ''' </summary>
    Public Sub MakeMyStartDepth(ByVal NewDepth As Double)
        Dim ee As IDictionaryEnumerator
        Dim ff As DictionaryEntry
        Dim TrackItem As clsTrackItem

        ee = Me.m_TrackItems.GetEnumerator

        While ee.MoveNext
            ff = ee.Current
            If TypeOf (ff.Value) Is clsTrackItem Then
                TrackItem = ff.Value
                TrackItem.StepSize = Me.StepSize

                TrackItem.MakeMyStartDepth(NewDepth)
            End If
        End While

    End Sub

    Public Sub MakeMyEndDepth(ByVal NewEndDepth As Double)
        Dim ee As IDictionaryEnumerator
        Dim ff As DictionaryEntry
        Dim TrackItem As clsTrackItem

        ee = Me.m_TrackItems.GetEnumerator

        While ee.MoveNext
            ff = ee.Current
            If TypeOf (ff.Value) Is clsTrackItem Then
                TrackItem = ff.Value

                TrackItem.StepSize = Me.StepSize

                TrackItem.MakeMyEndDepth(NewEndDepth)
            End If
        End While
    End Sub

    Public Sub InitTemplate(ByVal StartDepth As Double, ByVal EndDepth As Double)
        Dim ee As IDictionaryEnumerator
        Dim ff As DictionaryEntry
        Dim TrackItem As clsTrackItem

        ee = Me.m_TrackItems.GetEnumerator

        While ee.MoveNext
            ff = ee.Current
            If TypeOf (ff.Value) Is clsTrackItem Then
                TrackItem = ff.Value
                TrackItem.StepSize = Me.StepSize
                TrackItem.InitTemplate(StartDepth, EndDepth)
            End If
        End While
    End Sub
#End Region
    ''' <summary>
    ''' Flattens every track's curves into one array of 51 slots in track order. Each track's curve
    ''' list is read up to its first Nothing, and slots after the last curve remain Nothing.
    ''' </summary>
    Public Function AllDataCurves() As clsDataCurve()
        Dim tracks() As clsTrackItem
        Dim tempcol As clsDataCurve()
        Dim atrack As Integer
        Dim atemp As Integer
        Dim alldata(50) As clsDataCurve
        Dim aoverall As Integer

        tracks = AllTrackItems
        atrack = 0

        atemp = 0

        aoverall = 0
        Do Until tracks(atrack) Is Nothing
            tempcol = tracks(atrack).GetAllDataCurves
            atemp = 0
            Do Until tempcol(atemp) Is Nothing
                alldata(aoverall) = tempcol(atemp)
                aoverall += 1
                atemp += 1
            Loop
            atrack += 1
        Loop
        Return alldata
    End Function

    ''' <summary>
    ''' Sum of all track widths, or 0 when there are no tracks; the print and bitmap paths add a 0.5
    ''' margin to it.
    ''' </summary>
    Public Function LogWidth() As Double
        Dim dd As IDictionaryEnumerator
        Dim ee As DictionaryEntry
        Dim rval As Double

        dd = Me.m_TrackItems.GetEnumerator

        While dd.MoveNext
            ee = dd.Current
            If TypeOf (ee.Value) Is clsTrackItem Then
                rval = rval + CDbl(CType(ee.Value, clsTrackItem).Item("Width"))
            End If
        End While

        Return rval

    End Function
    ''' <summary>
    ''' Appends each track's own XML, then one combined lithology table. Curves are classified by
    ''' the track's Grid type; if two tracks share a grid type, the one visited later in hashtable
    ''' order replaces the earlier one.
    ''' </summary>
    Public Function ExportXMLData(ByVal Indent As String) As String
        Dim trackList() As clsTrackItem
        Dim perpor() As clsDataCurve = Nothing
        Dim grnsz() As clsDataCurve = Nothing
        Dim litho() As clsDataCurve = Nothing
        Dim rndSrtSndr() As clsDataCurve = Nothing
        Dim outString As New System.Text.StringBuilder
        Dim atrack As clsTrackItem
        trackList = Me.AllTrackItems

        For Each atrack In trackList
            If Not atrack Is Nothing Then
                If TypeOf atrack.Grid Is clsDrawLitho Then
                    litho = atrack.GetAllDataCurves
                ElseIf TypeOf atrack.Grid Is clsDrawGrainSize Then
                    grnsz = atrack.GetAllDataCurves
                ElseIf TypeOf atrack.Grid Is clsDrawPercentPOR Then
                    perpor = atrack.GetAllDataCurves
                ElseIf TypeOf atrack.Grid Is clsDrawRNDSRTSNDR Then
                    rndSrtSndr = atrack.GetAllDataCurves
                End If
                outString.Append(atrack.ExportXMLData(Indent))
            End If
        Next

        outString.AppendLine(Me.ExportXMLLitho(Indent, perpor, grnsz, litho, rndSrtSndr))

        Return outString.ToString
    End Function
    ''' <summary>
    ''' Picks the first curve of each kind whose NullData has the matching record type. It then
    ''' writes one LITHOTABLE per TVD-named curve on the lithology curve's track, with one record
    ''' per step from the minimum to the maximum depth of all tracks. Without a lithology curve, it
    ''' returns an empty result.
    ''' </summary>
    Private Function ExportXMLLitho(ByVal Indent As String, ByVal PerPor() As clsDataCurve, ByVal GrnSz() As clsDataCurve, ByVal Litho() As clsDataCurve, ByVal RNDSRTSNDR() As clsDataCurve) As String
        Dim adepth As Double
        Dim temparray() As clsDataCurve
        Dim PerPorCurve As clsDataCurve = Nothing
        Dim GrnSzCurve As clsDataCurve = Nothing
        Dim LithoCurve As clsDataCurve = Nothing
        Dim RndSrtSndrCurve As clsDataCurve = Nothing
        Dim outString As New System.Text.StringBuilder
        Dim LithoRecord As clsLithoData = Nothing
        Dim PerPorRecord As clsPercentPorosityData = Nothing
        Dim GrnSzRecord As clsGrainSizeData = Nothing
        Dim RndSrtSndrRecord As clsRNDSRTSNDRData = Nothing
        Dim precision As Double
        Dim Suffix As String = ""
        Dim Found As Boolean
        Dim atest As clsDataCurve

        ' Rows are spaced by the container step size, so depths 1000 to 1002 with step 0.5 give
        ' five records.
        precision = Me.StepSize

        If Not Litho Is Nothing Then
            For Each adata As clsDataCurve In Litho
                If Not adata Is Nothing Then
                    If TypeOf adata.NullData Is clsLithoData Then
                        LithoCurve = adata
                        Exit For
                    End If
                End If
            Next
        End If

        If Not RNDSRTSNDR Is Nothing Then
            For Each adata As clsDataCurve In RNDSRTSNDR
                If Not adata Is Nothing Then
                    If TypeOf adata.NullData Is clsRNDSRTSNDRData Then
                        RndSrtSndrCurve = adata
                        Exit For
                    End If
                End If
            Next
        End If

        If Not PerPor Is Nothing Then
            For Each adata As clsDataCurve In PerPor
                If Not adata Is Nothing Then
                    If TypeOf adata.NullData Is clsPercentPorosityData Then
                        PerPorCurve = adata
                        Exit For
                    End If
                End If
            Next
        End If

        If Not GrnSz Is Nothing Then
            For Each adata As clsDataCurve In GrnSz
                If Not adata Is Nothing Then
                    If TypeOf adata.NullData Is clsGrainSizeData Then
                        GrnSzCurve = adata
                        Exit For
                    End If
                End If
            Next
        End If


        Dim max As Double = -99999
        Dim min As Double = 99999

        Dim tempmax, tempmin As Double


        FindDepthLimits(tempmin, tempmax)
        max = tempmax
        min = tempmin
        If LithoCurve Is Nothing Then Return outString.ToString
        temparray = LithoCurve.Track.GetAllDataCurves

        For Each atest In temparray
            If Not atest Is Nothing Then
                ' An exact "TVD" name gives unsuffixed tags. Any other name containing TVD in any
                ' letter case adds "_" plus the name, so "MD_TVD" gives LITHOTABLE_MD_TVD and
                ' record keys such as "LPerPor_MD_TVD".
                If atest.DataName = "TVD" Then
                    Suffix = ""
                    Found = True
                ElseIf atest.DataName.ToUpper.Contains("TVD") Then
                    Suffix = "_" & atest.DataName
                    Found = True
                Else
                    Suffix = ""
                    Found = False
                End If

                If Found Then
                    outString.AppendLine(Indent & "<LITHOTABLE" & Suffix & ">")

                    ' Each curve is looked up by depth, and a missing curve yields a Nothing
                    ' record, which AssembleLithoRecord fills with default fields.
                    For adepth = min To max Step precision
                        If Not LithoCurve Is Nothing Then
                            LithoRecord = DirectCast(LithoCurve.Item(adepth), clsLithoData)
                        Else
                            LithoRecord = Nothing
                        End If

                        If Not PerPorCurve Is Nothing Then
                            PerPorRecord = DirectCast(PerPorCurve.Item(adepth), clsPercentPorosityData)
                        Else
                            PerPorRecord = Nothing
                        End If

                        If Not GrnSzCurve Is Nothing Then
                            GrnSzRecord = DirectCast(GrnSzCurve.Item(adepth), clsGrainSizeData)
                        Else
                            GrnSzRecord = Nothing
                        End If

                        If Not RndSrtSndrCurve Is Nothing Then
                            RndSrtSndrRecord = DirectCast(RndSrtSndrCurve.Item(adepth), clsRNDSRTSNDRData)
                        Else
                            RndSrtSndrRecord = Nothing
                        End If

                        outString.Append(AssembleLithoRecord(Indent & vbTab, adepth, LithoRecord, _
                                                    PerPorRecord, GrnSzRecord, RndSrtSndrRecord, Suffix))


                    Next

                    outString.AppendLine(Indent & "</LITHOTABLE" & Suffix & ">")
                End If
            End If
        Next

        Return outString.ToString
    End Function
    ''' <summary>
    ''' Builds one record with depth to two decimals, so 1000.5 becomes "1000.50". Missing porosity
    ''' or grain-size records write "0", missing round/sort records write empty elements, and a
    ''' missing lithology record omits its ten fields entirely.
    ''' </summary>
    Private Function AssembleLithoRecord(ByVal Indent As String, ByVal Depth As Double, ByVal LithoRecord As clsLithoData, _
                                         ByVal PercentPorRecord As clsPercentPorosityData, _
                                         ByVal GrainSizeRecord As clsGrainSizeData, _
                                         ByVal RNDSRTSNDRRecord As clsRNDSRTSNDRData, ByVal Suffix As String) As String
        Dim s As String = ""

        s = Indent & "<LITHORECORD" & Suffix & ">" & vbCrLf
        s = s & Indent & vbTab & "<DEPTH>" & Format(Depth, "#####0.00") & "</DEPTH>" & vbCrLf

        If Not PercentPorRecord Is Nothing Then
            ' Field names are read with the table's suffix appended, so each TVD table pulls its
            ' own variant of the values.
            s = s & Indent & vbTab & Me.AssembleField("LPerPor", PercentPorRecord.Item("LPerPor" & Suffix))
            s = s & Indent & vbTab & Me.AssembleField("UPerPor", PercentPorRecord.Item("UPerPor" & Suffix))
        Else
            s = s & Indent & vbTab & Me.AssembleField("LPerPor", CStr(0))
            s = s & Indent & vbTab & Me.AssembleField("UPerPor", CStr(0))
        End If

        If Not GrainSizeRecord Is Nothing Then
            s = s & Indent & vbTab & Me.AssembleField("Lgrnsz", GrainSizeRecord.Item("Lgrnsz" & Suffix))
            s = s & Indent & vbTab & Me.AssembleField("Ugrnsz", GrainSizeRecord.Item("Ugrnsz" & Suffix))
        Else
            s = s & Indent & vbTab & Me.AssembleField("Lgrnsz", CStr(0))
            s = s & Indent & vbTab & Me.AssembleField("Ugrnsz", CStr(0))
        End If

        If Not RNDSRTSNDRRecord Is Nothing Then
            s = s & Indent & vbTab & Me.AssembleField("Round", RNDSRTSNDRRecord.Item("Round" & Suffix))
            s = s & Indent & vbTab & Me.AssembleField("Sneider", RNDSRTSNDRRecord.Item("Sneider" & Suffix))
            s = s & Indent & vbTab & Me.AssembleField("Sort", RNDSRTSNDRRecord.Item("Sort" & Suffix))
        Else
            s = s & Indent & vbTab & Me.AssembleField("Round", "")
            s = s & Indent & vbTab & Me.AssembleField("Sneider", "")
            s = s & Indent & vbTab & Me.AssembleField("Sort", "")
        End If

        If Not LithoRecord Is Nothing Then
            s = s & Indent & vbTab & Me.AssembleField("Lac1", LithoRecord.Item("Lac1" & Suffix))
            s = s & Indent & vbTab & Me.AssembleField("Lac2", LithoRecord.Item("Lac2" & Suffix))
            s = s & Indent & vbTab & Me.AssembleField("Lac3", LithoRecord.Item("Lac3" & Suffix))
            s = s & Indent & vbTab & Me.AssembleField("Uac1", LithoRecord.Item("Uac1" & Suffix))
            s = s & Indent & vbTab & Me.AssembleField("Uac2", LithoRecord.Item("Uac2" & Suffix))
            s = s & Indent & vbTab & Me.AssembleField("Uac3", LithoRecord.Item("Uac3" & Suffix))
            s = s & Indent & vbTab & Me.AssembleField("LLitho", LithoRecord.Item("LLitho" & Suffix))
            s = s & Indent & vbTab & Me.AssembleField("ULitho", LithoRecord.Item("ULitho" & Suffix))
            s = s & Indent & vbTab & Me.AssembleField("OS", LithoRecord.Item("OS" & Suffix))
            s = s & Indent & vbTab & Me.AssembleField("POR", LithoRecord.Item("POR" & Suffix))
        End If

        s = s & Indent & "</LITHORECORD" & Suffix & ">" & vbCrLf

        Return s
    End Function
    ''' <summary>
    ''' Wraps the value in an opening and closing tag of the same name and ends the line with CR LF.
    ''' </summary>
    Private Function AssembleField(ByVal Field As String, ByVal Value As String) As String
        Return "<" & Field & ">" & Value & "</" & Field & ">" & vbCrLf
    End Function
End Class
