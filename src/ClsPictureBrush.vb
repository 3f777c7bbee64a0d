''' <summary>
''' Builds a bitmap UnitWidth pixels wide and Length pixels tall and fills it with copies of one
''' picture stacked from top to bottom. Each tile is the whole source image stretched to UnitWidth
''' wide. Its height is UnitWidth divided by ModImageEntry.ScrnDPIx, times the picture's
''' height-to-width ratio. Any exception makes the function return Nothing, so callers must check
''' for that.
''' </summary>
Public Class clsPictureBrush

    Public Function DrawRepeatingPicture(ByVal g As Graphics, ByVal Track As clsTrackItem, ByVal PictureImage As Bitmap, ByVal Length As Double) As Image
        'Draws one, repeating, image in a custom size
        Dim imgcontainer As Image
        Dim myGraphics As Graphics
        Dim y As Double
        Dim StepY As Double
        Dim ImageAspect As Double
        Dim newHeight As Double
        Dim newWidth As Double

        Try


            ImageAspect = PictureImage.Height / PictureImage.Width

            newWidth = Track.Item("UnitWidth") / ModImageEntry.ScrnDPIx
            newHeight = newWidth * ImageAspect

            'Max Size
            Dim tmp As Rectangle
            Dim res As Rectangle
            Dim src As Rectangle

            tmp.Width = Track.Item("UnitWidth")
            tmp.Height = newHeight

            ' The remainder of Length over the tile height sets where tiling starts. With Length
            ' 10 and tile height 3, StepY is 1, so tiles are drawn at y -1, 2, 5 and 8, and the
            ' top tile is cropped.
            StepY = Length Mod newHeight

            imgcontainer = New Bitmap(tmp.Width, CInt(Length))

            myGraphics = Graphics.FromImage(imgcontainer)
            myGraphics.PageUnit = GraphicsUnit.Pixel

            y = 0 - StepY

            Do While y <= Length

                res.X = 0
                res.Y = y
                res.Width = Track.Item("UnitWidth")
                res.Height = newHeight

                src.X = 0
                src.Y = 0
                src.Width = PictureImage.Width
                src.Height = PictureImage.Height

                myGraphics.DrawImage(PictureImage, res, src, GraphicsUnit.Pixel)

                y = y + newHeight

            Loop
            Return imgcontainer

        Catch ex As Exception

            Return Nothing

        End Try
    End Function
End Class
