' Writes a series of bitmaps as pages of one 24-bit, LZW-compressed TIFF, and checks whether a
' file loads as an image. GetBitmap gives a blank 300 DPI page sized to a graphics object.
' SaveBitmapAsTIFF is then called with the first page, with each further page, and finally with
' Nothing to close the file. The open file is held in module fields, so only one such file is
' built at a time. Where GDI+ SaveAdd throws NotImplementedException, pages go through
' WriteTIFFPage into a LibTiff.Net file at the same path, starting again with the first page.
Imports System
Imports System.Text
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Security
Imports BitMiracle.LibTiff.Classic

Module ModTiffData

    ' Create the master Bitmap
    Dim Multi As Bitmap = Nothing
    ' Where SaveAdd is not implemented (mono's libgdiplus), the pages go to this LibTiff.Net file.
    Dim MultiFilename As String
    ''' <summary>
    ''' Opened only on the fallback path; once open, all later pages and the close go through it.
    ''' </summary>
    Dim MultiTiff As Tiff = Nothing

    Public Function GetBitmap(ByVal objgraphics As IGraphicsObject) As Bitmap

        Dim a As Bitmap
        Dim Width As Double
        Dim Height As Double
        ' Inches, so an 8.5 by 11 page gives a 2550 by 3300 pixel bitmap.
        objgraphics.DrawingUnits = GraphicsUnit.Inch
        Width = objgraphics.Width ' type 4 seems to use page units
        Height = objgraphics.Height
        a = New Bitmap(CInt((Width * 300)), CInt((Height * 300)))
        a.SetResolution(300, 300)

        Return a
    End Function
    ''' <summary>
    ''' Calls go in order: a bitmap to start the file, more bitmaps to add pages, then Nothing to
    ''' close it.
    ''' </summary>
    Public Sub SaveBitmapAsTIFF(ByVal MyBitmap As Bitmap, ByVal Filename As String)
        Dim ImageEncoderInfo As ImageCodecInfo
        Dim Encoder5Params As EncoderParameters
        ImageEncoderInfo = GetEncoderInfo("image/tiff")
        If Multi Is Nothing Then
            ' This is the first page
            ' Save the first page (frame).
            Multi = MyBitmap
            MultiFilename = Filename
            Encoder5Params = New EncoderParameters(3)
            Encoder5Params.Param(0) = GetColorDepthParameter()
            Encoder5Params.Param(1) = GetCompressionParameter()
            Encoder5Params.Param(2) = GetMultiframeParameter()
            ' The MultiFrame flag keeps the file open for SaveAdd.
            Multi.Save(Filename, ImageEncoderInfo, Encoder5Params)
        ElseIf MyBitmap Is Nothing Then
            ' Close the multiframe file
            Encoder5Params = New EncoderParameters(3)
            Encoder5Params.Param(0) = GetColorDepthParameter()
            Encoder5Params.Param(1) = GetCompressionParameter()
            Encoder5Params.Param(2) = GetFlushParameter()
            Try
                ' The Flush flag ends the multi-frame file.
                Multi.SaveAdd(Encoder5Params)
            Catch ex As NotImplementedException
                ' If no page has gone through LibTiff.Net yet, the held first page is written
                ' before closing, so a one-page file still gets it.
                If MultiTiff Is Nothing Then WriteTIFFPage(Multi)
                MultiTiff.Close()
                MultiTiff = Nothing
            End Try
            ' Cleared so that the next call starts a new file.
            Multi = Nothing
        Else
            ' Save a new page (frame).
            Encoder5Params = New EncoderParameters(3)
            Encoder5Params.Param(0) = GetColorDepthParameter()
            Encoder5Params.Param(1) = GetCompressionParameter()
            Encoder5Params.Param(2) = GetPageDimensionParameter()
            Try
                Multi.SaveAdd(MyBitmap, Encoder5Params)
            Catch ex As NotImplementedException
                ' On the first fallback the held first page is written ahead of this one, which
                ' keeps the page order.
                If MultiTiff Is Nothing Then WriteTIFFPage(Multi)
                WriteTIFFPage(MyBitmap)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes the page as the next frame of the LibTiff.Net file, opened by the first one: 24-bit
    ''' RGB, LZW compressed, at the bitmap's resolution.
    ''' </summary>
    Private Sub WriteTIFFPage(ByVal Page As Bitmap)
        Dim Data As BitmapData
        Dim Row() As Byte
        Dim Blue As Byte

        ' Opening with "w" replaces whatever the first Save wrote at this path.
        If MultiTiff Is Nothing Then MultiTiff = Tiff.Open(MultiFilename, "w")
        ' Marks each directory as one page of a multi-page file.
        MultiTiff.SetField(TiffTag.SUBFILETYPE, FileType.PAGE)
        MultiTiff.SetField(TiffTag.IMAGEWIDTH, Page.Width)
        MultiTiff.SetField(TiffTag.IMAGELENGTH, Page.Height)
        MultiTiff.SetField(TiffTag.SAMPLESPERPIXEL, 3)
        MultiTiff.SetField(TiffTag.BITSPERSAMPLE, 8)
        MultiTiff.SetField(TiffTag.PHOTOMETRIC, Photometric.RGB)
        MultiTiff.SetField(TiffTag.PLANARCONFIG, PlanarConfig.CONTIG)
        MultiTiff.SetField(TiffTag.COMPRESSION, Compression.LZW)
        MultiTiff.SetField(TiffTag.ROWSPERSTRIP, 16)
        MultiTiff.SetField(TiffTag.XRESOLUTION, Page.HorizontalResolution)
        MultiTiff.SetField(TiffTag.YRESOLUTION, Page.VerticalResolution)
        MultiTiff.SetField(TiffTag.RESOLUTIONUNIT, ResUnit.INCH)
        ' Locked as 24-bit RGB whatever the bitmap's own format is. Rows are read by Stride, which
        ' may include padding, and only Width*3 bytes are taken from each.
        Data = Page.LockBits(New Rectangle(0, 0, Page.Width, Page.Height), ImageLockMode.ReadOnly, PixelFormat.Format24bppRgb)
        ReDim Row(Page.Width * 3 - 1)
        For y As Integer = 0 To Page.Height - 1
            Runtime.InteropServices.Marshal.Copy(IntPtr.Add(Data.Scan0, y * Data.Stride), Row, 0, Row.Length)
            ' The bitmap keeps each pixel as blue, green, red.
            For x As Integer = 0 To Row.Length - 3 Step 3
                Blue = Row(x)
                Row(x) = Row(x + 2)
                Row(x + 2) = Blue
            Next
            MultiTiff.WriteScanline(Row, y)
        Next
        Page.UnlockBits(Data)
        ' Ends this page's directory so that the next SetField calls start a new one.
        MultiTiff.WriteDirectory()
    End Sub

    Private Function GetFlushParameter() As EncoderParameter
        Dim Flush As System.Drawing.Imaging.Encoder
        Dim SaveParam As EncoderParameter

        Flush = System.Drawing.Imaging.Encoder.SaveFlag
        ' The enum is converted to a Long for EncoderParameter.
        SaveParam = New EncoderParameter(Flush, Fix(EncoderValue.Flush))
        Return SaveParam
    End Function
    Private Function GetPageDimensionParameter() As EncoderParameter
        Dim Flush As System.Drawing.Imaging.Encoder
        Dim SaveParam As EncoderParameter

        Flush = System.Drawing.Imaging.Encoder.SaveFlag
        SaveParam = New EncoderParameter(Flush, Fix(EncoderValue.FrameDimensionPage))
        Return SaveParam
    End Function

    Private Function GetMultiframeParameter() As EncoderParameter
        Dim SaveEncoder5 As System.Drawing.Imaging.Encoder
        Dim SaveAsMultiFrame As EncoderParameter

        SaveEncoder5 = System.Drawing.Imaging.Encoder.SaveFlag
        SaveAsMultiFrame = New EncoderParameter(SaveEncoder5, Fix(EncoderValue.MultiFrame))
        Return SaveAsMultiFrame
    End Function
    Private Function GetColorDepthParameter() As EncoderParameter
        Dim SaveEncoder1 As System.Drawing.Imaging.Encoder
        Dim SaveColorDepth As EncoderParameter

        SaveEncoder1 = System.Drawing.Imaging.Encoder.ColorDepth
        SaveColorDepth = New EncoderParameter(SaveEncoder1, 24L)
        Return SaveColorDepth
    End Function
    Private Function GetCompressionParameter() As EncoderParameter
        Dim SaveEncoder3 As System.Drawing.Imaging.Encoder
        ' Get an EncoderParameter object for the Compression parameter.
        Dim SaveCompression As EncoderParameter

        SaveEncoder3 = System.Drawing.Imaging.Encoder.Compression
        SaveCompression = New EncoderParameter(SaveEncoder3, Fix(EncoderValue.CompressionLZW))
        Return SaveCompression
    End Function

    ''' <summary>
    ''' Returns the first installed encoder with this MIME type, or Nothing if none matches.
    ''' </summary>
    Private Function GetEncoderInfo(ByVal mimeType As String) As ImageCodecInfo
        Dim j As Integer
        Dim encoders As ImageCodecInfo()

        encoders = ImageCodecInfo.GetImageEncoders()
        For j = 0 To encoders.Length - 1
            If encoders(j).MimeType = mimeType Then
                Return encoders(j)
            End If
        Next j
        Return Nothing
    End Function

    Public Function LegalImage(ByVal Filename As String) As Boolean

        ' * Shows how to recognize files that are not legal image files.
        ' * Takes as parameters (1) a filename.
        ' * Returns true/false, indicating whether the file is (or is NOT) an image file.
        Dim Img As Image = Nothing
        Dim MemStr As New MemoryStream
        ' Returns True only if the file loads and can be re-encoded as PNG; any exception gives
        ' False, and the image is disposed either way.
        Try
            ' Instantiate the image
            Img = Image.FromFile(Filename)
            ' Write the image to the stream
            Img.Save(MemStr, ImageFormat.Png)
            MemStr.Close()
        Catch ex As Exception
            MemStr.Close()
            Return False
        Finally
            If Img IsNot Nothing Then Img.Dispose()
        End Try
        Return True
    End Function

End Module
