Imports System.Drawing 
Imports System.Windows.Forms

Module ModMakeCustomCursor
    'This file will create a custom cursor that draws a selection of the scanned 
    'image to display while the user is moving via the mouse.

    Private m_ValidCursor As Cursor
    Private m_InvalidCursor As Cursor
    Private m_BitmapToDisplay As Bitmap

    Public Function GetValidCursor() As Cursor
        Return m_ValidCursor
    End Function
    Public Function GetInvalidCursor() As Cursor
        Return m_InvalidCursor
    End Function
    Public Function GetFullBitmap() As Bitmap
        Return m_BitmapToDisplay
    End Function
    ''' <summary>
    ''' Builds the valid and invalid drag cursors from a half-size thumbnail, capped at 150 px per
    ''' side, and keeps the full bitmap for GetFullBitmap. For example, 400 x 200 gives 150 x 100.
    ''' </summary>
    Public Sub DrawPictureCursor(ByVal sender As Bitmap, ByVal Pointer As Cursor)
        Dim bmpCursorImage As Bitmap
        Dim newWidth, newHeight As Integer
        Dim i As Image
        Dim CallBack As Image.GetThumbnailImageAbort = Nothing

        'Get a thumbnail of the current screen image, then create two
        'cursors, one with an ARROW and the other with an ARROW and a NO sign.
        'NOTE: A cursor's maximum size is 150 x 150, so make sure to resize the
        'screen image first
        newWidth = CInt(sender.Width / 2)
        newHeight = CInt(sender.Height / 2)

        If newWidth > 150 Then newWidth = 150
        If newHeight > 150 Then newHeight = 150

        m_BitmapToDisplay = sender

        i = sender.GetThumbnailImage(newWidth, newHeight, CallBack, IntPtr.Zero)

        'Draw the cursor on the bitmap, THEN convert it to a cursor.
        'Make the first cursor an ARROW.
        bmpCursorImage = CType(i.Clone, Bitmap)

        ' The arrow sits at pixel 63,50 of the thumbnail. It is clipped when the thumbnail is
        ' smaller than that.
        DrawCursorImage(bmpCursorImage, 63, 50, Cursors.Arrow)
        ReleaseCursor(m_ValidCursor)
        m_ValidCursor = New Cursor(bmpCursorImage.GetHicon)
        bmpCursorImage.Dispose()

        'Make the second cursor an ARROW and a NO sign.
        bmpCursorImage = CType(i.Clone, Bitmap)
        DrawCursorImage(bmpCursorImage, 63, 50, Cursors.No)
        ReleaseCursor(m_InvalidCursor)
        m_InvalidCursor = New Cursor(bmpCursorImage.GetHicon)
        bmpCursorImage.Dispose()
        i.Dispose()

    End Sub

    Private Sub ReleaseCursor(ByVal c As Cursor)
        If c IsNot Nothing Then c.Dispose()
    End Sub

    Private Sub DrawCursorImage(ByVal DestBitmap As Bitmap, ByVal x As Integer, _
    ByVal y As Integer, ByVal BaseCursor As Cursor)
        ' Start of custom  cursor modification 
        Dim gCursor As Graphics
        Dim rect As Rectangle
        Dim ptOffset As Point

        gCursor = Graphics.FromImage(DestBitmap)
        ptOffset = New Point(x, y)
        rect.Location = ptOffset
        rect.Size = BaseCursor.Size
        BaseCursor.Draw(gCursor, rect)
        gCursor.Dispose()
    End Sub
End Module
