' Edits and draws five porosity columns kept as bits of one byte under UPerPor.
' GetPercentPorosityStatus names the column under x, counting from the right edge.
' UpdatePercentPorosity sets or clears bits along a mouse stroke, keeping the stroke's mode and
' last x between calls, and SetPerPor draws each set bit as a band above y.
Option Strict On
Imports System.Drawing
Module ModPerPOR

    Public Function GetPercentPorosityStatus(ByVal x As Double, _
    ByVal SelectedItems As clsAllSelectedItems, _
    ByVal TrackToMonitor As clsTrackItem) As String

        Dim Left, Width, OnePercWidth As Double
        Dim index As Integer
        Dim POR() As String = {"6%", "12%", "18%", "24%", ">24%"}


        Left = CType(TrackToMonitor("Left"), Double)
        Width = CType(TrackToMonitor("Width"), Double)
        OnePercWidth = Width / 5.0
        ' Example: Left 0 and Width 5 give index 0, which is 6%, at x 4.5, and index 4, which is
        ' >24%, at x 0.5. An x exactly at Left gives 5 and an empty string.
        index = CInt(Fix((Left + Width - x) / OnePercWidth))

        Select Case index
            Case 0, 1, 2, 3, 4
                Return POR(index)
            Case Else
                Return ""
        End Select
    End Function
    Public Sub UpdatePercentPorosity(ByVal LithoItem As clsPercentPorosityData, _
    ByVal Depth As Double, ByVal x As Double, ByVal Left As Double, _
    ByVal Width As Double, ByVal StepSize As Double, _
    ByVal SelectedItems As clsAllSelectedItems)
        Dim porstat As Byte
        Dim ColumnName As String
        Dim I, W1, W2, W3 As Byte
        Static ControlDown As Boolean
        Static LastD As Double

        Dim DepthWrite As Double
        DepthWrite = Fix(Depth / StepSize + 0.001) * StepSize

        'insert the per por at the current x
        ColumnName = CStr("")
        W1 = 0
        W2 = 1
        W3 = 2
        Dim PorSet As String = CType(SelectedItems.Item("Por_Set"), String)
        If PorSet = "1" Then
            LastD = x
        End If
        Dim d As Double


        d = CInt(System.Math.Sign(x - LastD))
        If d = 0 Then d = 1
        ColumnName = CStr("UPerPor")

        For I = 1 To 5 'One Porosity track with 5 data columns in each
            ' k walks from the previous x to this one in half-column steps, so a fast drag still
            ' touches every column in between. A zero direction is forced to 1.
            For k As Double = LastD To x Step d * CDbl((Width / 10.0))
                Dim LastX As Double
                LastX = k
                If k >= Left + Width - I * Width / 5 AndAlso k <= Left + Width - ((I - 1) * Width / 5) Then

                    porstat = CType(LithoItem.Item(ColumnName), Byte)
                    If PorSet = "1" Then
                        SelectedItems.Item("Por_Set") = "0"

                        PorSet = "0"

                        'If de-selecting the pixel then this is true
                        W1 = CByte(porstat Or W2)

                        ' The first column hit in a stroke fixes the mode: a bit that is already
                        ' set makes the stroke clear bits, and otherwise the stroke sets them.
                        If W1 = porstat Then

                            ControlDown = False


                        Else
                            ControlDown = True

                        End If
                    End If

                    If Not ControlDown Then
                        If (porstat And W2) <> 0 Then
                            porstat = CByte(porstat Xor W2)

                        End If

                    Else

                        porstat = CByte(porstat Or W2)


                    End If
                    LithoItem.Item(ColumnName) = porstat


                    Exit For
                Else

                End If
            Next
            W2 = CByte(W2 * W3)
        Next
        LastD = x
    End Sub
    Private Sub SetPerPor(ByVal objgraphics As IGraphicsObject, _
    ByVal x As Double, ByVal y As Double, ByVal w As Double, _
    ByVal inc As Double, ByVal PerPor As Byte)
        Dim porbits, porbitH As Integer

        porbits = 16

        For porbitH = 1 To 5
            ' Bit 16 fills the band from y - w to y - 4w/5, and bit 1 fills the band from y - w/5
            ' to y; each band is inc wide.
            If (PerPor And porbits) <> 0 Then

                objgraphics.Rectangle(x, y - (6 - porbitH) * w / 5, x + inc, y - (6 - porbitH - 1) * w / 5, True)

            End If


            porbits = porbits \ 2

        Next porbitH


    End Sub
    Public Sub DefPERPORNet(ByVal objgraphics As IGraphicsObject, _
    ByVal x As Double, ByVal y As Double, ByVal w As Double, _
    ByVal inc As Double, ByVal Upor As Byte, ByVal Lpor As Byte)

        objgraphics.LineStyle = Drawing.Drawing2D.DashStyle.Solid
        objgraphics.LineWidth = 1.0
        objgraphics.PenColor = Drawing.Color.Black
        objgraphics.BrushColor = Drawing.Color.Black

        'if the state is not null then display it as fill on upper
        'porosity track

        SetPerPor(objgraphics, x, y, w, inc, Upor)
    End Sub
End Module
