' Holds the data containers, curve plotter, draggable picture wrapper and render/print strategy
' classes used to draw log tracks. Three Hashtable-backed containers store values under string
' keys; their RenderLitho methods read fixed keys and pass them, with fixed offsets, to Def*Net
' drawing routines. clsPointToPoint collects points through AddPoint, and Plot, WrapCurve and
' PlotAnnotations then draw them through an IGraphicsObject; only Plot empties the buffer and
' replaces the stored curve region. clsPictureClass lets the user move or widen a PictureBox that
' shows a bitmap, and turns a horizontal move into a depth snapped to the track's step size. The
' header and render subclasses each override one method that forwards its arguments unchanged to a
' single routine.
Option Explicit On
Imports System.Drawing.Drawing2D

''' <summary>
''' Stores lithology values under string keys such as "OS", "POR", "Uac1".."Uac3" and
''' "Lac1".."Lac3", optionally with a "_&lt;curve name&gt;" suffix, and draws them through
''' RenderLitho.
''' </summary>
<Serializable()> Public Class clsLithoData
    Implements IAggregates, IGUIEvents
    ''' <summary>
    ''' Backing store for every member. Keys are compared as boxed objects, so the Integer 1 and the
    ''' String "1" are different keys.
    ''' </summary>
    Private m_LithoData As Hashtable

    Public Sub New()
        ' 20 is only the starting capacity; the table grows as keys are added.
        m_LithoData = New Hashtable(20)
    End Sub
    Public Overloads Sub Add(ByVal key As String, ByVal value As Object) _
        Implements IAggregates.Add
        ' Hashtable.Add throws ArgumentException when the key already exists. Use the Item setter
        ' to add or overwrite.
        m_LithoData.Add(key, value)
    End Sub
    Public Sub Clear() _
        Implements IAggregates.Clear
        m_LithoData.Clear()
    End Sub
    Public ReadOnly Property Count() As Integer _
        Implements IAggregates.Count
        Get
            Return m_LithoData.Count
        End Get
    End Property

    ''' <summary>
    ''' Finds only entries stored under a boxed Integer key. Entries added through Add have String
    ''' keys, so this overload does not see them.
    ''' </summary>
    Default Public Overloads Property Item(ByVal key As Integer) As Object
        Get
            ' A missing key returns Nothing rather than throwing, so callers must handle Nothing.
            If m_LithoData.ContainsKey(key) Then
                Return m_LithoData.Item(key)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal Value As Object)
            ' The Hashtable indexer adds the key if it is absent and replaces the value if it is
            ' present, so this setter never throws on duplicates.
            m_LithoData.Item(key) = Value
        End Set
    End Property
    Default Public Overloads Property Item(ByVal key As String) As Object
        Get
            If m_LithoData.ContainsKey(key) Then
                Return m_LithoData.Item(key)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal Value As Object)
            m_LithoData.Item(key) = Value
        End Set
    End Property
    Public Overloads Sub Remove(ByVal key As Integer) _
        Implements IAggregates.Remove
        ' The ContainsKey check makes removing a missing key a no-op.
        If m_LithoData.ContainsKey(key) Then
            m_LithoData.Remove(key)
        End If
    End Sub
    Public Overloads Sub Remove(ByVal key As String) _
        Implements IAggregates.Remove
        If m_LithoData.ContainsKey(key) Then
            m_LithoData.Remove(key)
        End If
    End Sub
    ''' <summary>
    ''' Reads the eight unsuffixed keys. Any key that is absent comes back from the Hashtable
    ''' indexer as Nothing and is passed on to the Def*Net routines as Nothing.
    ''' </summary>
    Public Overloads Sub RenderLitho(ByVal objgraphics As IGraphicsObject, ByVal TVD_Y_Line As Double, _
    ByVal x As Double, ByVal dx As Double, ByVal Track As clsTrackItem)
        Dim LithoOS As String = m_LithoData.Item("OS")
        Dim LithoPOR As String = m_LithoData.Item("POR")
        Dim Uac1 As String = m_LithoData.Item("Uac1")
        Dim Uac2 As String = m_LithoData.Item("Uac2")
        Dim Uac3 As String = m_LithoData.Item("Uac3")
        Dim Lac1 As String = m_LithoData.Item("Lac1")
        Dim Lac2 As String = m_LithoData.Item("Lac2")
        Dim Lac3 As String = m_LithoData.Item("Lac3")

        ' Offsets are in the caller's drawing units. With dx = 1, the OS pattern spans x+0.1 to
        ' x+0.9 at 0.35 above TVD_Y_Line, the POR pattern spans x+0.02 to x+1.02 at 0.7 above, and
        ' the accessory symbols start at x+0.05 on the line with width 0.7.
        DefOSNet(objgraphics, 0.15, x + 0.1, TVD_Y_Line - 0.35, dx * 0.8, LithoOS)
        DefPORNet(objgraphics, dx, x + 0.02, TVD_Y_Line - 0.7, dx, LithoPOR)
        DefAccsNET(objgraphics, Uac1, Uac2, Uac3, Lac1, Lac2, Lac3, x + 0.05, TVD_Y_Line, dx * 0.7, True)
    End Sub

    ''' <summary>
    ''' Selects which set of keys to read from CurveName. An exact "TVD" uses the plain keys. Any
    ''' other name containing TVD in any case uses "_" plus the trimmed upper-case name; for example
    ''' "tvd2 " gives keys like "OS_TVD2". Every other name draws nothing.
    ''' </summary>
    Public Overloads Sub RenderLitho(ByVal objgraphics As IGraphicsObject, ByVal TVD_Y_Line As Double, _
    ByVal x As Double, ByVal dx As Double, ByVal CurveName As String)
        Dim Suffix As String = ""
        If CurveName = "TVD" Then
            Suffix = ""
        ElseIf CurveName.ToUpper.Contains("TVD") Then
            Suffix = "_" & CurveName.ToUpper.Trim
        Else
            ' A curve whose name does not contain TVD has no lithology to draw, so nothing is
            ' rendered for it.
            Return
        End If
        ' The draw calls below use the same offsets as the other overload, so both overloads lay
        ' out suffixed and plain data identically.
        Dim LithoOS As String = m_LithoData.Item("OS" & Suffix)
        Dim LithoPOR As String = m_LithoData.Item("POR" & Suffix)
        Dim Uac1 As String = m_LithoData.Item("Uac1" & Suffix)
        Dim Uac2 As String = m_LithoData.Item("Uac2" & Suffix)
        Dim Uac3 As String = m_LithoData.Item("Uac3" & Suffix)
        Dim Lac1 As String = m_LithoData.Item("Lac1" & Suffix)
        Dim Lac2 As String = m_LithoData.Item("Lac2" & Suffix)
        Dim Lac3 As String = m_LithoData.Item("Lac3" & Suffix)

        DefOSNet(objgraphics, 0.15, x + 0.1, TVD_Y_Line - 0.35, dx * 0.8, LithoOS)
        DefPORNet(objgraphics, dx, x + 0.02, TVD_Y_Line - 0.7, dx, LithoPOR)
        DefAccsNET(objgraphics, Uac1, Uac2, Uac3, Lac1, Lac2, Lac3, x + 0.05, TVD_Y_Line, dx * 0.7, True)
    End Sub

    ''' <summary>
    ''' The IGUIEvents handlers have empty bodies, so this object ignores mouse and paint events
    ''' routed to it.
    ''' </summary>
    Public Sub MouseDblClick(ByVal sender As PictureBox, ByVal e As System.EventArgs) _
        Implements IGUIEvents.MouseDblClick

    End Sub

    Public Sub MouseDown(ByVal x As Double, ByVal y As Double, ByVal SelectedItems As clsAllSelectedItems) _
        Implements IGUIEvents.MouseDown

    End Sub

    Public Sub MouseUp(ByVal sender As PictureBox, ByVal e As System.Windows.Forms.MouseEventArgs) _
        Implements IGUIEvents.MouseUp

    End Sub

    Public Sub Paint(ByVal sender As PictureBox, ByVal e As System.Windows.Forms.PaintEventArgs) _
        Implements IGUIEvents.Paint

    End Sub

    Public Sub MouseMove(ByVal x As Double, ByVal y As Double, ByVal SelectedItems As clsAllSelectedItems) _
        Implements IGUIEvents.MouseMove

    End Sub
End Class
''' <summary>
''' Relays track updates: any listener attached to Update receives the clsTrackObject passed to
''' UpdateTracks.
''' </summary>
Public Class clsMessages
    Public Event Update(ByVal Tracks As clsTrackObject)
    Public Sub UpdateTracks(ByVal Tracks As clsTrackObject)
        ' RaiseEvent calls the handlers synchronously on the caller's thread. If no handler is
        ' attached, nothing happens.
        RaiseEvent Update(Tracks)
    End Sub

End Class
''' <summary>
''' Uses the same Hashtable storage rules as clsLithoData (string keys from Add, Nothing for missing
''' keys); RenderLitho reads only the "UPerPor" key.
''' </summary>
<Serializable()> Public Class clsPercentPorosityData
    Implements IAggregates, IGUIEvents
    Private m_PercentPorosityData As Hashtable

    Public Sub New()
        m_PercentPorosityData = New Hashtable(20)
    End Sub
    Public Overloads Sub Add(ByVal key As String, ByVal value As Object) _
        Implements IAggregates.Add
        ' A duplicate key makes Hashtable.Add throw ArgumentException.
        m_PercentPorosityData.Add(key, value)
    End Sub
    Public Sub Clear() _
        Implements IAggregates.Clear
        m_PercentPorosityData.Clear()
    End Sub
    Public ReadOnly Property Count() As Integer _
        Implements IAggregates.Count
        Get
            Return m_PercentPorosityData.Count
        End Get
    End Property

    Default Public Overloads Property Item(ByVal key As Integer) As Object
        Get
            If m_PercentPorosityData.ContainsKey(key) Then
                Return m_PercentPorosityData.Item(key)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal Value As Object)
            m_PercentPorosityData.Item(key) = Value
        End Set
    End Property
    Default Public Overloads Property Item(ByVal key As String) As Object
        Get
            If m_PercentPorosityData.ContainsKey(key) Then
                Return m_PercentPorosityData.Item(key)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal Value As Object)
            m_PercentPorosityData.Item(key) = Value
        End Set
    End Property
    Public Overloads Sub Remove(ByVal key As Integer) _
        Implements IAggregates.Remove
        If m_PercentPorosityData.ContainsKey(key) Then
            m_PercentPorosityData.Remove(key)
        End If
    End Sub
    Public Overloads Sub Remove(ByVal key As String) _
        Implements IAggregates.Remove
        If m_PercentPorosityData.ContainsKey(key) Then
            m_PercentPorosityData.Remove(key)
        End If
    End Sub
    Public Sub MouseDblClick(ByVal sender As PictureBox, ByVal e As System.EventArgs) _
        Implements IGUIEvents.MouseDblClick

    End Sub

    Public Sub MouseDown(ByVal x As Double, ByVal y As Double, ByVal SelectedItems As clsAllSelectedItems) _
        Implements IGUIEvents.MouseDown

    End Sub

    Public Sub MouseMove(ByVal x As Double, ByVal y As Double, ByVal SelectedItems As clsAllSelectedItems) _
        Implements IGUIEvents.MouseMove

    End Sub

    Public Sub MouseUp(ByVal sender As PictureBox, ByVal e As System.Windows.Forms.MouseEventArgs) _
        Implements IGUIEvents.MouseUp

    End Sub

    Public Sub Paint(ByVal sender As PictureBox, ByVal e As System.Windows.Forms.PaintEventArgs) _
        Implements IGUIEvents.Paint

    End Sub

    ''' <summary>
    ''' Draws the percent-porosity pattern for one interval. The position and width come from the
    ''' track's "Width" and "Left" entries, not from parameters.
    ''' </summary>
    Public Sub RenderLitho(ByVal objgraphics As IGraphicsObject, ByVal y As Double, _
    ByVal dy As Double, ByVal Track As clsTrackItem)
        ' The stored value is converted to Byte, so it must lie between 0 and 255 or the
        ' conversion throws OverflowException. A missing key gives Nothing, which converts to 0.
        Dim fromPercPorosity As Byte = m_PercentPorosityData.Item("UPerPor")
        ' The upper bound passed on is always Byte.MinValue, which is 0.
        Dim ToPercPorosity As Byte = Byte.MinValue
        Dim Width As Double = Track.Item("Width")
        Dim x As Double = Track.Item("Left")
        ' The x passed is the track's right edge, Left + Width. For example, Left 2 and Width 1.5
        ' give 3.5.
        DefPERPORNet(objgraphics, y, x + Width, Width, dy, fromPercPorosity, ToPercPorosity)
    End Sub

End Class

''' <summary>
''' Wraps a PictureBox that shows a bitmap item. Dragging near the right edge widens it, dragging
''' elsewhere moves it, and releasing the mouse converts the horizontal move into a new bitmap
''' depth.
''' </summary>
Public Class clsPictureClass
    Implements ICleanUp
    ''' <summary>
    ''' WithEvents connects the Handles clauses below to whichever PictureBox is assigned through
    ''' Display.
    ''' </summary>
    Private WithEvents m_Display As PictureBox
    Private m_BitmapData As clsBitmapItem
    ''' <summary>
    ''' Mouse X, in control pixels, recorded at MouseDown and, while resizing, updated on each move
    ''' so that width changes are applied as increments.
    ''' </summary>
    Private m_Pict_X As Integer
    Private m_Track As clsTrackItem
    ''' <summary>
    ''' The control's Left at MouseDown. MouseUp compares the final Left against it to measure the
    ''' drag distance.
    ''' </summary>
    Private m_Left As Double
    ''' <summary>
    ''' Screen pixels per depth metre. MouseUp divides the pixel move by this value to get a depth
    ''' change.
    ''' </summary>
    Private m_PixelsPerMeter As Double
    ''' <summary>
    ''' Horizontal display DPI. It scales the control width back to 96-DPI units for the bitmap.
    ''' </summary>
    Private m_DPIx As Double
    Private m_DPIy As Double

    Public Property DPIy() As Double
        Get
            Return m_DPIy
        End Get
        Set(ByVal value As Double)
            m_DPIy = value
        End Set
    End Property
    Public Property DPIx() As Double
        Get
            Return m_DPIx
        End Get
        Set(ByVal value As Double)
            m_DPIx = value
        End Set
    End Property
    Public Property PixelsPerMeter() As Double
        Get
            Return m_PixelsPerMeter
        End Get
        Set(ByVal Value As Double)
            m_PixelsPerMeter = Value
        End Set
    End Property
    Public Property TrackItem() As clsTrackItem
        Get
            Return m_Track
        End Get
        Set(ByVal Value As clsTrackItem)
            m_Track = Value
        End Set
    End Property

    Public Property Display() As PictureBox
        Get
            Return m_Display
        End Get
        Set(ByVal Value As PictureBox)
            ' Assigning the box copies the current bitmap's Image into it, so Display and
            ' BitmapData can be set in either order.
            m_Display = Value
            If Not m_BitmapData Is Nothing Then
                m_Display.Image = m_BitmapData.Image
            End If
        End Set
    End Property
    Public Property BitmapData() As clsBitmapItem
        Get
            Return m_BitmapData
        End Get
        Set(ByVal Value As clsBitmapItem)
            ' Mirrors the Display setter: whichever of the two is set second makes the box show
            ' the bitmap's image.
            m_BitmapData = Value
            If Not m_Display Is Nothing Then
                m_Display.Image = m_BitmapData.Image
            End If
        End Set
    End Property
    Private Sub m_Display_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles m_Display.MouseDown
        ' Stores the grab point and starting position for the drag logic in MouseMove and MouseUp.
        m_Pict_X = e.X
        m_Left = m_Display.Left
    End Sub
    Private Sub m_Display_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles m_Display.MouseMove
        ' Distance from the cursor to the right edge. From 0 to 40 pixels inside the edge, the
        ' resize cursor is shown.
        Select Case m_Display.Width - e.X
            Case 0 To 40
                m_Display.Cursor = Cursors.SizeWE
            Case Else
                m_Display.Cursor = Cursors.Arrow
        End Select
        ' Only a left-button drag changes the control; other buttons only update the cursor.
        If (e.Button = MouseButtons.Left) Then
            Select Case m_Display.Width - e.X
                ' The resize band reaches 40 pixels past the edge so the drag continues once the
                ' edge lags behind the cursor. Select Case takes the first matching case, so a
                ' distance of exactly 40 resizes and does not move.
                Case -40 To 40
                    With m_Display
                        .Width = .Width + (e.X - m_Pict_X)
                    End With
                    ' Converts the new width to 96-DPI units. For example, 300 pixels at DPIx 120
                    ' gives 300*96/120 = 240.
                    m_BitmapData.Width = m_Display.Width * 96 / m_DPIx
                    ' Resetting the grab point makes the next move add only the new delta, not the
                    ' total since MouseDown.
                    m_Pict_X = e.X
                ' The grab point is not updated here. When Left shifts, the cursor's X relative to
                ' the control returns toward m_Pict_X, so the delta stays relative to the original
                ' grab. Distances below -40 or above the width fall through and change nothing.
                Case 40 To m_Display.Width
                    With m_Display
                        .Left = .Left + (e.X - m_Pict_X)
                    End With
            End Select
        End If
    End Sub
    Private Sub m_Display_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles m_Display.MouseUp
        ' Expects TrackItem to be set. A StepSize of 0 is treated as 1 so that the division below
        ' cannot be by zero.
        Dim scale As Double = m_Track.StepSize
        If scale = 0.0 Then scale = 1.0
        If Not m_BitmapData Is Nothing Then
            Dim Depth As Double = m_BitmapData.Depth
            ' For example, depth 100 with the box moved 50 pixels right at 20 pixels per metre
            ' gives 102.5.
            Depth += (m_Display.Left - m_Left) / m_PixelsPerMeter
            ' Snaps the depth down to a multiple of the step. Fix truncates toward zero, and the
            ' added 0.001 stops a quotient like 204.9999999 from dropping a whole step. For
            ' example, 102.7 with step 0.5 gives Fix(205.401) = 205, which is 102.5.
            m_BitmapData.Depth = Fix(Depth / scale + 0.001) * scale
        End If
    End Sub
    Public Sub CleanUp() _
        Implements ICleanUp.CleanUp
        ' Releases the references so the box, bitmap and track can be collected. After this, mouse
        ' events from a still-attached box would find Nothing fields.
        m_Display = Nothing
        m_BitmapData = Nothing
        m_Track = Nothing
    End Sub
End Class

''' <summary>
''' Buffers points for one curve and draws them as a line, as a wrapped filled shape, or as
''' annotation fills clipped against the curve. Plot also keeps a band-shaped Region around the
''' drawn line.
''' </summary>
<Serializable()> Public Class clsPointToPoint
    Implements IPlotType
    ''' <summary>
    ''' Holds 100001 buffered points, doubled when full. Only Plot sets the counter back to zero,
    ''' so WrapCurve and PlotAnnotations, which leave it alone, draw from the same points if they
    ''' are called before Plot.
    ''' </summary>
    Private tmpPtsArray(100000) As PointF
    ''' <summary>
    ''' Number of valid entries in tmpPtsArray and also the next free index.
    ''' </summary>
    Private PtsCounter As Integer
    ''' <summary>
    ''' The most recent point passed to AddPoint. Each draw method appends it once more before
    ''' drawing, and Plot resets it to 0.
    ''' </summary>
    Private LastY As Double
    Private LastX As Double
    ''' <summary>
    ''' Region built by the last Plot call. It is replaced and disposed on every Plot that has
    ''' points.
    ''' </summary>
    Private CurveRegion As Region
    ' Width of the curve
    Private Width As Single

    Public Sub AddPoint(ByVal x1 As Double, ByVal y1 As Double) Implements IPlotType.AddPoint
        ' Grows the buffer before an overflow. An upper bound of 100000 becomes 200001, and the
        ' existing points are preserved.
        If PtsCounter > UBound(tmpPtsArray) Then ReDim Preserve tmpPtsArray(2 * UBound(tmpPtsArray) + 1)
        ' The coordinates are swapped when stored: the second argument becomes PointF.X and the
        ' first becomes PointF.Y.
        tmpPtsArray(PtsCounter).X = y1
        tmpPtsArray(PtsCounter).Y = x1
        PtsCounter += 1
        LastY = y1
        LastX = x1
    End Sub
    Public Sub Plot(ByVal objGraphics As IGraphicsObject) Implements IPlotType.Plot
        ' With no buffered points, nothing is drawn and CurveRegion keeps its previous value.
        If PtsCounter <= 0 Then Exit Sub

        Dim OutPtsCounter As Long = 0
        ' Duplicates the last point, so a buffer of n points is drawn as n+1.
        AddPoint(LastX, LastY)
        Dim frontPtsArray((PtsCounter - 1)) As PointF
        ' Twice the point count: the first half is the curve shifted one way, and the second half
        ' is the same points reversed and shifted the other way, giving a closed band 0.15 units
        ' thick.
        Dim backPtsArray(((2 * PtsCounter) - 1)) As PointF
        Dim CurvePath As GraphicsPath = New GraphicsPath

        ' Set up "front" and "back" of curve
        Dim i As Integer
        ' Points p0, p1, p2 plus the duplicate d give the first half p0-, p1-, p2-, d- with Y
        ' lowered by 0.075.
        For i = 0 To PtsCounter - 1
            frontPtsArray(i) = tmpPtsArray(i)
            backPtsArray(i) = tmpPtsArray(i)
            backPtsArray(i).Y -= 0.075F
        Next i
        ' The second half runs backwards: for 4 points, i = 4..7 reads indices 3, 2, 1, 0, giving
        ' d+, p2+, p1+, p0+, which closes the band.
        For i = PtsCounter To (2 * PtsCounter) - 1
            backPtsArray(i) = tmpPtsArray(((2 * PtsCounter) - 1) - i)
            backPtsArray(i).Y += 0.075F
        Next i
        ' Add the polygon representing the front and back
        ' of the curve to a graphics path, and define a
        ' region out of that path.
        CurvePath.AddPolygon(backPtsArray)
        ' Disposing the old region invalidates any Region obtained earlier from GetCurveRegion.
        If Not CurveRegion Is Nothing Then CurveRegion.Dispose()
        CurveRegion = New Region(CurvePath)
        CurvePath.Dispose()

        ' Invoke the graphics object's drawing routines
        objGraphics.Curve(frontPtsArray)

        ' Emptying the buffer here makes the next AddPoint start a new curve; WrapCurve and
        ' PlotAnnotations do not do this.
        PtsCounter = 0
        LastY = 0
        LastX = 0
    End Sub
    ''' <summary>
    ''' Draws the buffered points shifted by TrackWidth in Y as a filled polygon closed at Y = 16,
    ''' then draws the shifted line on top. Each call appends the last point again.
    ''' </summary>
    Public Sub WrapCurve(ByVal objGraphics As IGraphicsObject, ByVal TrackWidth As Double) Implements IPlotType.WrapCurve
        If PtsCounter <= 0 Then Exit Sub
        AddPoint(LastX, LastY)
        ' Set the curve width
        Width = TrackWidth
        ' Takes the points from the point array, wraps the "curve"
        ' around the set width and draws the polygon.
        Dim PolygonPts(PtsCounter + 1) As PointF
        Dim CurveArr(PtsCounter - 1) As PointF
        Dim i As Integer
        ' Polygon layout: first (X of the first point, 16), then every point with TrackWidth added
        ' to Y, then (X of the last point, 16). PtsCounter points give PtsCounter+2 vertices.
        PolygonPts(0).X = tmpPtsArray(0).X
        PolygonPts(0).Y = 16
        For i = 0 To PtsCounter - 1
            PolygonPts(i + 1).X = tmpPtsArray(i).X
            ' For example, a stored Y of 10 with TrackWidth 4 becomes 14 on the polygon and on the
            ' line.
            PolygonPts(i + 1).Y = tmpPtsArray(i).Y + CSng(TrackWidth)
        Next i
        PolygonPts(PtsCounter + 1).X = tmpPtsArray(PtsCounter - 1).X
        PolygonPts(PtsCounter + 1).Y = 16
        objGraphics.Polygon(PolygonPts, True)
        ' PolygonPts contains the wrapped curve
        ' Now lets draw the original curve. Drop the first and last
        ' coords of PolygonPts to get the original curve.
        For i = 1 To PtsCounter
            ' Copies only the shifted points, so the line drawn matches the polygon's upper edge.
            CurveArr(i - 1) = PolygonPts(i)
        Next i
        objGraphics.Curve(CurveArr)
    End Sub
    ''' <summary>
    ''' Fills each annotation's rectangle, shaped by its AnnotationType against the curve's area.
    ''' The Hashtable is passed ByRef and is emptied afterwards, so the caller's table is empty on
    ''' return.
    ''' </summary>
    Public Sub PlotAnnotations(ByVal objgraphics As IGraphicsObject, ByRef Annotations As Hashtable) Implements IPlotType.PlotAnnotations
        If PtsCounter <= 0 Then Exit Sub
        If Annotations.Count = 0 Then Exit Sub

        ' Appends the last point once more, so the curve regions below include it twice.
        AddPoint(LastX, LastY)

        ' Now do our happy fill thing (with annotations)
        Dim Marker As DictionaryEntry
        ' Set up an Enumerator
        Dim pEnum As IDictionaryEnumerator
        pEnum = Annotations.GetEnumerator
        Do While pEnum.MoveNext
            Marker = pEnum.Current()

            Dim AnnotationItem As clsAnnotationItem
            ' Every value in the table must be a clsAnnotationItem or CType throws
            ' InvalidCastException.
            AnnotationItem = CType(Marker.Value, clsAnnotationItem)
            Dim AnnoReg As Region = AnnotationItem.RectRegion
            Dim AnnoFillColour As Color = AnnotationItem.FillColor
            ' Builds the curve area from the current buffer, so this must run before Plot resets
            ' the counter.
            Dim CurveBndsReg As Region = AnnotationItem.CurveRegion(tmpPtsArray, PtsCounter)

            ' 0 keeps the part of the rectangle inside the curve area, 1 keeps the part outside
            ' it, and 2 or any other value fills the whole rectangle.
            Select Case AnnotationItem.AnnotationType
                Case 0
                    ' Exclude excess
                    AnnoReg.Intersect(CurveBndsReg)
                Case 1
                    ' Exclude buffer space
                    AnnoReg.Exclude(CurveBndsReg)
                Case 2
            End Select
            ' Each region is disposed right after its fill, so these Region objects must not be
            ' reused after the loop.
            objgraphics.FillRegion(AnnoReg, AnnoFillColour, 80)
            AnnoReg.Dispose()
            CurveBndsReg.Dispose()
        Loop
        ' Kill off the hashtable of markers
        ' (they've been used, now let's get rid of it...)
        Annotations.Clear()
    End Sub

    ''' <summary>
    ''' Returns Nothing until the first Plot with points. A reference returned here is disposed by
    ''' the next such Plot.
    ''' </summary>
    Public Function GetCurveRegion() As Region Implements IPlotType.GetCurveRegion
        Return CurveRegion
    End Function
End Class
''' <summary>
''' Each of the four header classes overrides PrintHeader and only forwards the print event, header
''' data and canvas to one header-rendering routine, so the header layout is chosen by which class
''' is instantiated.
''' </summary>
<Serializable()> Public Class clsPrintNarrowCoreHeader
    Inherits clsTypePrintedHeader

    Public Overrides Sub PrintHeader(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal HeaderData As IControlLookUp, ByVal Canvas As IGraphicsObject)
        RenderGPNarrowCoreHeader(sender, e, HeaderData, Canvas)
    End Sub
End Class

<Serializable()> Public Class clsPrintNarrowHeader
    Inherits clsTypePrintedHeader

    Public Overrides Sub PrintHeader(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal HeaderData As IControlLookUp, ByVal Canvas As IGraphicsObject)
        RenderGPNarrowHeader(sender, e, HeaderData, Canvas)
    End Sub
End Class

<Serializable()> Public Class clsPrintWideCoreHeader
    Inherits clsTypePrintedHeader

    Public Overrides Sub PrintHeader(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal HeaderData As IControlLookUp, ByVal Canvas As IGraphicsObject)
        RenderGPWideCoreHeader(sender, e, HeaderData, Canvas)
    End Sub
End Class

<Serializable()> Public Class clsPrintWideHeader
    Inherits clsTypePrintedHeader

    Public Overrides Sub PrintHeader(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal HeaderData As IControlLookUp, ByVal Canvas As IGraphicsObject)
        RenderGPWideHeader(sender, e, HeaderData, Canvas)
    End Sub
End Class

''' <summary>
''' Each render class overrides Render and passes the depth range, step, vertical placement and
''' curve data unchanged to one rendering routine; the class selected decides how a track's data is
''' drawn.
''' </summary>
<Serializable()> Public Class clsRenderDepthColumn
    Inherits clsTypeRenderData

    Public Overrides Sub Render(ByVal objgraphics As IGraphicsObject, ByVal FromDepth As Double, ByVal EndDepth As Double, ByVal inc As Double, ByVal y As Double, ByVal dy As Double, ByVal DataToRender As clsDataCurve)
        RenderDepth(objgraphics, FromDepth, EndDepth, inc, y, dy, DataToRender)
    End Sub
End Class
<Serializable()> Public Class clsRenderGrainSize
    Inherits clsTypeRenderData

    Public Overrides Sub Render(ByVal objgraphics As IGraphicsObject, ByVal FromDepth As Double, ByVal EndDepth As Double, ByVal inc As Double, ByVal y As Double, ByVal dy As Double, ByVal DataToRender As clsDataCurve)
        RenderGrainSizeData(objgraphics, FromDepth, EndDepth, inc, y, dy, DataToRender)
    End Sub
End Class
<Serializable()> Public Class clsRenderLithology
    Inherits clsTypeRenderData

    Public Overrides Sub Render(ByVal objgraphics As IGraphicsObject, ByVal FromDepth As Double, ByVal EndDepth As Double, ByVal inc As Double, ByVal y As Double, ByVal dy As Double, ByVal DataToRender As clsDataCurve)
        RenderLithoData(objgraphics, FromDepth, EndDepth, inc, y, dy, DataToRender)
    End Sub
End Class
<Serializable()> Public Class clsRenderNumbers
    Inherits clsTypeRenderData

    Public Overrides Sub Render(ByVal objgraphics As IGraphicsObject, ByVal FromDepth As Double, ByVal EndDepth As Double, ByVal inc As Double, ByVal y As Double, ByVal dy As Double, ByVal DataToRender As clsDataCurve)
        RenderData(objgraphics, FromDepth, EndDepth, inc, y, dy, DataToRender)
    End Sub
End Class

<Serializable()> Public Class clsRenderPercentPorosity
    Inherits clsTypeRenderData

    Public Overrides Sub Render(ByVal objgraphics As IGraphicsObject, ByVal FromDepth As Double, ByVal EndDepth As Double, ByVal inc As Double, ByVal y As Double, ByVal dy As Double, ByVal DataToRender As clsDataCurve)
        RenderPercentPorosityData(objgraphics, FromDepth, EndDepth, inc, y, dy, DataToRender)
    End Sub
End Class
''' <summary>
''' Forwards to the round/sort/sneider rendering routine, the drawing counterpart of
''' clsRNDSRTSNDRData.
''' </summary>
<Serializable()> Public Class clsRenderRNDSRTSNDR
    Inherits clsTypeRenderData

    Public Overrides Sub Render(ByVal objgraphics As IGraphicsObject, ByVal FromDepth As Double, ByVal EndDepth As Double, ByVal inc As Double, ByVal y As Double, ByVal dy As Double, ByVal DataToRender As clsDataCurve)
        RenderRNDSRTSNDR(objgraphics, FromDepth, EndDepth, inc, y, dy, DataToRender)
    End Sub
End Class
''' <summary>
''' Stores values under the "Round", "Sort" and "Sneider" keys, with the same Hashtable rules as
''' clsLithoData, and draws them as three side-by-side columns.
''' </summary>
<Serializable()> Public Class clsRNDSRTSNDRData
    Implements IAggregates, IGUIEvents
    Private m_RNDSRTSNDRData As Hashtable

    Public Sub New()
        m_RNDSRTSNDRData = New Hashtable(20)
    End Sub
    Public Overloads Sub Add(ByVal key As String, ByVal value As Object) _
        Implements IAggregates.Add
        m_RNDSRTSNDRData.Add(key, value)
    End Sub
    Public Sub Clear() _
        Implements IAggregates.Clear
        m_RNDSRTSNDRData.Clear()
    End Sub
    Public ReadOnly Property Count() As Integer _
        Implements IAggregates.Count
        Get
            Return m_RNDSRTSNDRData.Count
        End Get
    End Property

    Default Public Overloads Property Item(ByVal key As Integer) As Object
        Get
            If m_RNDSRTSNDRData.ContainsKey(key) Then
                Return m_RNDSRTSNDRData.Item(key)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal Value As Object)
            m_RNDSRTSNDRData.Item(key) = Value
        End Set
    End Property
    Default Public Overloads Property Item(ByVal key As String) As Object
        Get
            If m_RNDSRTSNDRData.ContainsKey(key) Then
                Return m_RNDSRTSNDRData.Item(key)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal Value As Object)
            m_RNDSRTSNDRData.Item(key) = Value
        End Set
    End Property
    Public Overloads Sub Remove(ByVal key As Integer) _
        Implements IAggregates.Remove
        If m_RNDSRTSNDRData.ContainsKey(key) Then
            m_RNDSRTSNDRData.Remove(key)
        End If
    End Sub
    Public Overloads Sub Remove(ByVal key As String) _
        Implements IAggregates.Remove
        If m_RNDSRTSNDRData.ContainsKey(key) Then
            m_RNDSRTSNDRData.Remove(key)
        End If
    End Sub
    Public Sub MouseDblClick(ByVal sender As PictureBox, ByVal e As System.EventArgs) _
        Implements IGUIEvents.MouseDblClick

    End Sub

    Public Sub MouseDown(ByVal x As Double, ByVal y As Double, ByVal SelectedItems As clsAllSelectedItems) _
        Implements IGUIEvents.MouseDown

    End Sub

    Public Sub MouseMove(ByVal x As Double, ByVal y As Double, ByVal SelectedItems As clsAllSelectedItems) _
        Implements IGUIEvents.MouseMove

    End Sub

    Public Sub MouseUp(ByVal sender As PictureBox, ByVal e As System.Windows.Forms.MouseEventArgs) _
        Implements IGUIEvents.MouseUp

    End Sub

    Public Sub Paint(ByVal sender As PictureBox, ByVal e As System.Windows.Forms.PaintEventArgs) _
        Implements IGUIEvents.Paint

    End Sub
    ''' <summary>
    ''' Missing keys come back as Nothing and are passed on as Nothing; position and width come from
    ''' the track's "Left" and "Width" entries.
    ''' </summary>
    Public Sub RenderLitho(ByVal objgraphics As IGraphicsObject, ByVal y As Double, _
       ByVal dy As Double, ByVal Track As clsTrackItem)
        Dim RND As String = m_RNDSRTSNDRData.Item("Round")
        Dim SRT As String = m_RNDSRTSNDRData.Item("Sort")
        Dim SNDR As String = m_RNDSRTSNDRData.Item("Sneider")
        ' Splits the track into three equal columns. For example, a track width of 3 gives columns
        ' 1 wide.
        Dim Width As Double = Track.Item("Width") / 3.0
        Dim x As Double = Track.Item("Left")
        DefRNDNet(objgraphics, Width, y, x, dy, RND)
        ' The second and third columns are pulled left by 0.02 and 0.025. With Left 0 and column
        ' width 1, they start at 0.98 and 1.975.
        DefSRTNet(objgraphics, Width, y, x + Width - 0.02, dy, SRT)
        DefSNDRNet(objgraphics, Width, y, x + Width * 2.0 - 0.025, dy, SNDR)
    End Sub
End Class
