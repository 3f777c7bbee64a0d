Imports System.Drawing.Drawing2D
Public Class frmTestCombo
    ''' <summary>
    ''' VB array bounds are inclusive, so Hatches has six slots, one for each case in
    ''' ComboBox1_DrawItem, and Styles has five, one for each case in cmbLineStyles_DrawItem.
    ''' </summary>
    Private Hatches(5) As Bitmap
    Private Styles(4) As Bitmap

    ''' <summary>
    ''' Two 96x14 bitmaps, green and yellow, fill every slot, with b1 reused across several slots.
    ''' They only give each combo one item per slot: both DrawItem handlers paint by e.Index and
    ''' never read the bitmap.
    ''' </summary>
    Private Sub frmTestCombo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim b1 As New Bitmap(96, 14)
        Dim b2 As New Bitmap(96, 14)

        Dim G As Graphics = Graphics.FromImage(b1)
        G.Clear(Color.Green)
        ' The Graphics is disposed before the variable is pointed at the second bitmap.
        G.Dispose()
        G = Graphics.FromImage(b2)
        G.Clear(Color.Yellow)
        G.Dispose()

        Hatches(0) = b1
        Hatches(1) = b2
        Hatches(2) = b1
        Hatches(3) = b1
        Hatches(4) = b1
        Hatches(5) = b1

        Styles(0) = b1
        Styles(1) = b1
        Styles(2) = b1
        Styles(3) = b1
        Styles(4) = b1

        ' OwnerDrawFixed makes DrawItem fire for each item at a fixed height, and DropDownList
        ' stops typed text.
        ComboBox1.DrawMode = DrawMode.OwnerDrawFixed
        ComboBox1.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBox1.DataSource = Hatches

        cmbLineStyles.DrawMode = DrawMode.OwnerDrawFixed
        cmbLineStyles.DropDownStyle = ComboBoxStyle.DropDownList
        cmbLineStyles.DataSource = Styles

    End Sub

    Private Sub ComboBox1_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ComboBox1.DrawItem

        e.DrawBackground()
        ' The rectangle is inset 2 pixels from the item bounds, with x fixed at 2. For example,
        ' bounds with top 32 and height 16 give y 34 and height 12.
        Dim rect As New Rectangle(2, e.Bounds.Top + 2, e.Bounds.Width - 4, e.Bounds.Height - 4)

        ' An index of -1, when there is no item to draw, matches no case, so only the background
        ' and focus rectangle are painted.
        Select Case e.Index

            Case 0
                Using br As New HatchBrush(HatchStyle.BackwardDiagonal, Color.Red, Color.White)
                    e.Graphics.FillRectangle(br, rect)
                End Using
            Case 1
                Using br As New HatchBrush(HatchStyle.Vertical, Color.Green, Color.White)
                    e.Graphics.FillRectangle(br, rect)
                End Using
            Case 2
                Using br As New HatchBrush(HatchStyle.ForwardDiagonal, Color.Blue, Color.White)
                    e.Graphics.FillRectangle(br, rect)
                End Using
            Case 3
                Using br As New HatchBrush(HatchStyle.Horizontal, Color.Yellow, Color.White)
                    e.Graphics.FillRectangle(br, rect)
                End Using
            Case 4
                Using br As New HatchBrush(HatchStyle.Cross, Color.Violet, Color.White)
                    e.Graphics.FillRectangle(br, rect)
                End Using
            Case 5
                Using br As New HatchBrush(HatchStyle.DiagonalCross, Color.Cyan, Color.White)
                    e.Graphics.FillRectangle(br, rect)
                End Using

        End Select

        e.DrawFocusRectangle()

    End Sub

    Private Sub cmbLineStyles_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbLineStyles.DrawItem
        e.DrawBackground()

        Dim g As New clsGraphicOutput(e.Graphics)
        g.Scale = 100
        g.PenColor = Color.Black
        g.LineWidth = 1
        g.DrawingUnits = GraphicsUnit.Inch

        Dim rect As New Rectangle(2, e.Bounds.Top + 2, e.Bounds.Width - 4, e.Bounds.Height - 4)

        Select Case e.Index

            Case 0
                g.LineStyle = Drawing2D.DashStyle.Dash
            Case 1
                g.LineStyle = Drawing2D.DashStyle.DashDot
            Case 2
                g.LineStyle = Drawing2D.DashStyle.DashDotDot
            Case 3
                g.LineStyle = Drawing2D.DashStyle.Dot
            Case 4
                g.LineStyle = Drawing2D.DashStyle.Solid
        End Select

        ' The y value is the item's vertical midpoint in pixels divided by 96. For example, top 16
        ' and height 16 give (16 + 8) / 96 = 0.25, and the same y is used at both ends for a
        ' horizontal line.
        g.Line(0.1, (e.Bounds.Top + (e.Bounds.Height / 2)) / 96, 0.75, (e.Bounds.Top + (e.Bounds.Height) / 2) / 96)

        ' PageUnit is set back to Pixel before DrawFocusRectangle, so the pixel item bounds are
        ' not read in another unit.
        e.Graphics.PageUnit = GraphicsUnit.Pixel
        e.DrawFocusRectangle()
    End Sub

    Private Sub btnColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnColor.Click
        GetCurveColor()
    End Sub
    ''' <summary>
    ''' The dialog result is not checked, so on cancel the dialog's current color is still applied.
    ''' </summary>
    Private Sub GetCurveColor()
        Dim intColor As Integer
        dlgCurveColor.ShowDialog()
        intColor = dlgCurveColor.Color.ToArgb()
        btnColor.BackColor = dlgCurveColor.Color
        ' Not flips every bit, giving the RGB complement, and Or &HFF000000 forces alpha to 255.
        ' For example, red FFFF0000 becomes 0000FFFF and then FF00FFFF, which is cyan.
        btnColor.ForeColor = Color.FromArgb((Not (intColor)) Or &HFF000000)

    End Sub
End Class
