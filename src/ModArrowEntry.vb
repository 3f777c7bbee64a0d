Option Strict On
Option Explicit On

Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Drawing.Imaging
Module ModArrowEntry

    ''' <summary>
    ''' Drag state shared by MouseDown, MouseMove and MouseUp. FixStart True means the start is
    ''' anchored and the end follows the mouse; False means the reverse.
    ''' </summary>
    Dim FixStart As Boolean = False
    Dim CurrentArrow As clsArrowItem
    ''' <summary>
    ''' Depth and edge fraction of both arrow ends. MouseDown fills the anchored end, MouseUp
    ''' computes the moving end, and then both are written to the arrow.
    ''' </summary>
    Dim ArrowStartDepth, ArrowEndDepth, ArrowStart, ArrowEnd As Double
    Dim EditExistingArrow As Boolean = False
    Dim RubberStart, RubberEnd As New Point

    ''' <summary>
    ''' MouseDown sets RubberMode and MouseUp clears it. StartRubberDraw records whether a
    ''' reversible line is currently on screen and needs erasing.
    ''' </summary>
    Dim RubberMode As Boolean = False
    Dim StartRubberDraw As Boolean = False

    Private Function IsStartingPoint(ByVal Arrow As clsArrowItem, ByVal x As Double, ByVal y As Double) As Boolean
        Dim d1, d2 As Double

        ' Squared distances are compared, so no square root is needed; a tie counts as the end
        ' point.
        d1 = (Arrow.StartPoint.X - x) ^ 2 + (Arrow.StartPoint.Y - y) ^ 2
        d2 = (Arrow.EndPoint.X - x) ^ 2 + (Arrow.EndPoint.Y - y) ^ 2
        If d1 < d2 Then Return True Else Return False
    End Function
    Sub ArrowMouseMove(ByVal frm As Form1, ByVal Track As clsTrackItem, ByVal x As Integer, ByVal y As Integer)
        If Not CanAcceptArrow(Track) Then Exit Sub


        If RubberMode Then
            'Erase previous rubber band
            If StartRubberDraw Then
                ' DrawReversibleLine inverts pixels, so drawing the same line again erases it;
                ' this must happen before either point moves.
                ControlPaint.DrawReversibleLine(RubberStart, RubberEnd, Color.Red)
            End If
            'Redraw rubber band
            StartRubberDraw = True
            If FixStart Then
                ' Only the free end moves. The points are screen coordinates because
                ' DrawReversibleLine works in screen space.
                RubberEnd = frm.PictureBox1.PointToScreen(New Point(x, y))
            Else
                RubberStart = frm.PictureBox1.PointToScreen(New Point(x, y))
            End If
            ControlPaint.DrawReversibleLine(RubberStart, RubberEnd, Color.Red)
        End If
    End Sub
    Public Sub ArrowMouseUp(ByVal frm As Form1, ByVal Track As clsTrackItem, ByVal x As Integer, ByVal y As Integer, ByVal e As MouseEventArgs)
        ' Rndr_Scale is a percentage; with 100, sfm is 1 and scale is 0.25.
        Dim sfm As Single = CSng(Track("Rndr_Scale")) / 100
        Dim scale As Single = sfm * 0.25F
        Dim g As Graphics

        g = frm.CreateGraphics
        Try

        Dim Rtrans_x As Double = CSng(Track("Rndr_Trans_X"))
        Dim Rtrans_y As Double = CSng(Track("Rndr_Trans_Y"))
        Dim Width As Double = CDbl(Track("Width"))
        Dim Left As Double = CDbl(Track("Left"))

        If Not CanAcceptArrow(Track) Then Exit Sub
        RubberMode = False
        If StartRubberDraw Then
            ControlPaint.DrawReversibleLine(RubberStart, RubberEnd, Color.Red)
            StartRubberDraw = False
            If FixStart Then
                ' Pixels become inches through DPI and sfm, each quarter inch is one step, and the
                ' scrolled step count is added. With DpiX 96, sfm 1, x 48, StepSize 0.5 and scroll
                ' 100: 48 / 24 = 2 steps, and 2 * 0.5 + 100 * 0.5 = 51.
                ArrowEndDepth = (x / (g.DpiX * sfm * 0.25)) * Track.StepSize + frm.HScrollBar1.Value * Track.StepSize
                ' Gives the fraction across the track. With DpiY 96, sfm 1, y 192, Left 0.5,
                ' Rtrans_y 0.5 and Width 2: (2 - 0.5 - 0.5) / 2 = 0.5.
                ArrowEnd = (y / (g.DpiY * sfm) - Left - Rtrans_y) / Width
            Else
                ArrowStartDepth = (x / (g.DpiX * sfm * 0.25)) * Track.StepSize + frm.HScrollBar1.Value * Track.StepSize
                ArrowStart = (y / (g.DpiY * sfm) - Left - Rtrans_y) / Width
            End If

            If Not EditExistingArrow Then
                CurrentArrow = New clsArrowItem
            End If


            ' Ends dragged outside the track are pulled just inside, to 0.05 or 0.95.
            If ArrowEnd < 0 Then ArrowEnd = 0.05
            If ArrowEnd > 1 Then ArrowEnd = 0.95
            If ArrowStart < 0 Then ArrowStart = 0.05
            If ArrowStart > 1 Then ArrowStart = 0.95
            ' A drag that is too short quits before any property is set, so an edited arrow keeps
            ' its old geometry and no new arrow is added. The Finally block still disposes the
            ' graphics.
            If Not IsMinimumLength(ArrowStart * Width, ArrowStartDepth * scale, ArrowEnd * Width, ArrowEndDepth * scale) Then Exit Sub

            CurrentArrow.StartDepth = ArrowStartDepth
            CurrentArrow.StartEdge = ArrowStart
            CurrentArrow.EndDepth = ArrowEndDepth
            CurrentArrow.EndEdge = ArrowEnd

            ' An edited arrow was changed in place above, so only a new one is added to the track.
            If Not EditExistingArrow Then
                Track.AddObject(CurrentArrow)
            End If
        End If
        Finally
            g.Dispose()
        End Try
    End Sub
    Private Function IsMinimumLength(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double) As Boolean
        Dim distance As Double

        distance = (x1 - x2) ^ 2 + (y1 - y2) ^ 2
        If distance > 0.07 Then Return True Else Return False
    End Function

    Public Function DidILeftClickAnArrow(ByVal frm As Form1, ByVal Track As clsTrackItem, ByVal x As Integer, ByVal y As Integer, ByVal e As MouseEventArgs) As Boolean
        Dim g As Graphics = frm.CreateGraphics
        Try
        Dim sfm = CSng(Track("Rndr_Scale")) / 100
        Dim Rtrans_x As Double = CDbl(Track("Rndr_Trans_X"))
        Dim Rtrans_y As Double = CDbl(Track("Rndr_Trans_Y"))

        ' The graphics are set to inches and shifted by the render offset, so ArrowAtMouse
        ' hit-tests in the same space the arrows use.
        g.PageUnit = GraphicsUnit.Inch
        g.TranslateTransform(CSng(Rtrans_x), CSng(Rtrans_y))
        g.ScaleTransform(1, 1)

        ' Tracks that take no arrows fall through to the Boolean default, False.
        If Not CanAcceptArrow(Track) Then Exit Function
        If Not (Track.ArrowAtMouse(g, CSng(x / (g.DpiX * sfm)) - Rtrans_x, CSng(y / (g.DpiY * sfm)) - Rtrans_y) Is Nothing) And e.Button = MouseButtons.Left Then
            Return True
        End If
        Return False
        Finally
            g.Dispose()
        End Try
    End Function
    Public Sub ArrowMouseDown(ByVal frm As Form1, ByVal Track As clsTrackItem, ByVal x As Integer, ByVal y As Integer, ByVal e As MouseEventArgs)
        Dim g As Graphics = frm.CreateGraphics
        Try
        Dim sfm = CSng(Track("Rndr_Scale")) / 100
        Dim scale = sfm * 0.25
        Dim Width As Double = CDbl(Track("Width"))
        Dim Left As Double = CDbl(Track("Left"))
        Dim Rtrans_x As Double = CSng(Track("Rndr_Trans_X"))
        Dim Rtrans_y As Double = CSng(Track("Rndr_Trans_Y"))
        Dim CursorDepth = frm.HScrollBar1.Value * Track.StepSize
        Dim CursorStep = Track.StepSize

        g.PageUnit = GraphicsUnit.Inch
        g.TranslateTransform(CSng(Rtrans_x), CSng(Rtrans_y))
        g.ScaleTransform(1, 1)
        EditExistingArrow = False


        If Not CanAcceptArrow(Track) Then Exit Sub
        ' Mouse pixels are converted to inches and shifted back by the render offset to match the
        ' arrow geometry.
        If Not (Track.ArrowAtMouse(g, CSng(x / (g.DpiX * sfm)) - Rtrans_x, CSng(y / (g.DpiY * sfm)) - Rtrans_y) Is Nothing) Then
            CurrentArrow = Track.ArrowAtMouse(g, CSng(x / (g.DpiX * sfm)) - Rtrans_x, CSng(y / (g.DpiY * sfm)) - Rtrans_y)
            If e.Button = System.Windows.Forms.MouseButtons.Right Then
                ' Right click opens the properties dialog. OK swaps in the edited arrow, Delete
                ' removes it from the track, and then the curves are redrawn.
                frmArrowProperties.ArrowProperties = CurrentArrow

                frmArrowProperties.ShowDialog()
                If frmArrowProperties.PressedOK Then CurrentArrow = frmArrowProperties.ArrowProperties
                If frmArrowProperties.PressedDelete Then Track.DeleteObject(CurrentArrow)

                frm.UpdateCurvesOnly()
            ElseIf e.Button = System.Windows.Forms.MouseButtons.Left Then
                EditExistingArrow = True
                ' Left click on an arrow drags its nearer end. The other end is anchored, and its
                ' stored depth and edge are copied so MouseUp writes them back unchanged.
                If IsStartingPoint(CurrentArrow, CSng(x / (g.DpiX * sfm)) - Rtrans_x, CSng(y / (g.DpiY * sfm)) - Rtrans_y) Then
                    FixStart = False

                    ArrowEndDepth = CurrentArrow.EndDepth
                    ArrowEnd = CurrentArrow.EndEdge


                    ' The anchor's inches are turned back into pixels by adding the render offset
                    ' and multiplying by DPI and sfm, then converted to screen coordinates.
                    RubberEnd = frm.PictureBox1.PointToScreen(New Point(CInt((CurrentArrow.EndPoint.X + Rtrans_x) * g.DpiX * sfm), CInt((CurrentArrow.EndPoint.Y + Rtrans_y) * g.DpiY * sfm)))
                    RubberMode = True
                    StartRubberDraw = False
                Else
                    FixStart = True
                    ArrowStartDepth = CurrentArrow.StartDepth
                    ArrowStart = CurrentArrow.StartEdge

                    RubberStart = frm.PictureBox1.PointToScreen(New Point(CInt((CurrentArrow.StartPoint.X + Rtrans_x) * g.DpiX * sfm), CInt((CurrentArrow.StartPoint.Y + Rtrans_y) * g.DpiY * sfm)))
                    RubberMode = True
                    StartRubberDraw = False
                End If

            End If
            frm.Refresh()

        Else
            If e.Button = System.Windows.Forms.MouseButtons.Left Then
                ' A left click off any arrow starts a new arrow anchored at the click. The depth
                ' conversion is the same as in MouseUp, written here as a division by 0.25.
                ArrowStartDepth = (x / (g.DpiX * sfm) / 0.25) * CursorStep + CursorDepth
                ArrowStart = (y / (g.DpiY * sfm) - Rtrans_y - Left) / Width
                FixStart = True
                RubberStart = frm.PictureBox1.PointToScreen(New Point(e.X, e.Y))
                RubberMode = True
                StartRubberDraw = False
            End If
        End If
        Finally
            g.Dispose()
        End Try
    End Sub

    Private Function CanAcceptArrow(ByVal track As clsTrackItem) As Boolean
        ' Only numeric tracks and tracks whose grid is a clsDrawLitho accept arrows; each mouse
        ' handler checks this before acting.
        If track.IsNumeric Or TypeOf track.Grid Is clsDrawLitho Then Return True Else Return False
    End Function
End Module
