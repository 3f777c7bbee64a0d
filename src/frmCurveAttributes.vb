' A Windows Forms dialog that edits one data curve's name and its attribute collection. Assigning
' DataCurve reads the attributes into the controls through UpdateScreen. OK writes the control
' values back through UpdateAttributes and then closes, while Cancel closes without writing. The
' fill and line style combo boxes are owner-drawn: their bitmap data sources only set how many
' items each list has, and the draw handlers paint a hatch or dash sample chosen by item index.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Public Class frmCurveAttributes
    ''' <summary>
    ''' Six slots (0 to 5) match the six hatch cases in the fill combo's draw handler.
    ''' </summary>
    Private Hatches(5) As Bitmap
    ''' <summary>
    ''' Five slots (0 to 4) match the five dash styles in the line style combo's draw handler.
    ''' </summary>
    Private Styles(4) As Bitmap
    ''' <summary>
    ''' The collection taken from the curve's CurveAttributes; UpdateScreen reads from it and
    ''' UpdateAttributes writes into it.
    ''' </summary>
    Private AttributesToEdit As clsAttributes
    Dim m_DataCurve As clsDataCurve

    Public Property DataCurve() As clsDataCurve
        Get
            Return m_DataCurve
        End Get
        Set(ByVal value As clsDataCurve)
            m_DataCurve = value
            ' The attributes must be fetched before UpdateScreen runs, because UpdateScreen reads
            ' every setting from AttributesToEdit.
            AttributesToEdit = m_DataCurve.CurveAttributes

            Me.txtCurvename.Text = m_DataCurve.DataName

            UpdateScreen()

        End Set
    End Property

    Private Sub frmTestCombo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The bitmaps' pixels are never shown, so reusing one bitmap across slots is harmless;
        ' only the array lengths matter.
        Dim bmp As New Bitmap(96, 14)
        Dim bmp2 As New Bitmap(96, 14)

        hatches(0) = bmp
        hatches(1) = bmp2
        hatches(2) = bmp
        hatches(3) = bmp
        hatches(4) = bmp
        hatches(5) = bmp

        styles(0) = bmp
        styles(1) = bmp
        styles(2) = bmp
        styles(3) = bmp
        styles(4) = bmp

        ' Owner drawing makes DrawItem fire for each item, and DropDownList stops typed text, so
        ' SelectedIndex always names one of the drawn samples.
        Me.cmbFillStyle.DrawMode = DrawMode.OwnerDrawFixed
        Me.cmbFillStyle.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmbFillStyle.DataSource = Hatches

        Me.cmbLineStyles.DrawMode = DrawMode.OwnerDrawFixed
        Me.cmbLineStyles.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmbLineStyles.DataSource = Styles

    End Sub

    Private Sub ComboBox1_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbFillStyle.DrawItem
        e.DrawBackground()

        ' The sample is inset 2 pixels inside the item bounds, with a fixed left edge of 2.
        Dim rec As Rectangle = New Rectangle(2, e.Bounds.Top + 2, e.Bounds.Width - 4, e.Bounds.Height - 4)

        ' An index of -1 (no item) matches no case, so only the background and focus rectangle are
        ' drawn.
        Select Case e.Index
            Case 0
                e.Graphics.FillRectangle(New HatchBrush(HatchStyle.BackwardDiagonal, Color.Red, Color.White), rec)
            Case 1
                e.Graphics.FillRectangle(New HatchBrush(HatchStyle.Vertical, Color.Green, Color.White), rec)
            Case 2
                e.Graphics.FillRectangle(New HatchBrush(HatchStyle.ForwardDiagonal, Color.Blue, Color.White), rec)
            Case 3
                e.Graphics.FillRectangle(New HatchBrush(HatchStyle.Horizontal, Color.Yellow, Color.White), rec)
            Case 4
                e.Graphics.FillRectangle(New HatchBrush(HatchStyle.Cross, Color.Violet, Color.White), rec)
            Case 5
                e.Graphics.FillRectangle(New HatchBrush(HatchStyle.DiagonalCross, Color.Cyan, Color.White), rec)
        End Select
        e.DrawFocusRectangle()
    End Sub

    Private Sub cmbLineStyles_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbLineStyles.DrawItem
        e.DrawBackground()

        Dim myGra As New clsGraphicOutput(e.Graphics)
        myGra.Scale = 100
        myGra.PenColor = Color.Black
        myGra.LineWidth = 1
        myGra.DrawingUnits = Drawing.GraphicsUnit.Inch


        Dim rec As Rectangle = New Rectangle(2, e.Bounds.Top + 2, e.Bounds.Width - 4, e.Bounds.Height - 4)

        Select Case e.Index
            Case 0
                myGra.LineStyle = Drawing2D.DashStyle.Solid
            Case 1
                myGra.LineStyle = Drawing2D.DashStyle.Dash
            Case 2
                myGra.LineStyle = Drawing2D.DashStyle.Dot
            Case 3
                myGra.LineStyle = Drawing2D.DashStyle.DashDot
            Case 4
                myGra.LineStyle = Drawing2D.DashStyle.DashDotDot
        End Select

        ' The pixel midpoint of the item is divided by 96 to get inches. For example, Top 28 and
        ' Height 14 give (28 + 7) / 96, about 0.365 inch, and the line runs from 0.1 to 0.75 inch
        ' across.
        myGra.Line(0.1, (e.Bounds.Top + e.Bounds.Height / 2) / 96, 0.75, (e.Bounds.Top + e.Bounds.Height / 2) / 96)

        ' Resets the page unit to pixels so the focus rectangle is drawn in the pixel units of
        ' e.Bounds.
        e.Graphics.PageUnit = Drawing.GraphicsUnit.Pixel
        e.DrawFocusRectangle()
    End Sub

    Private Sub btnColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColor.Click
        GetCurveColor()

    End Sub
    Private Sub GetCurveColor()
        ' Displays the dialog box, allowing users to
        ' choose a new curve color.
        Dim dlgResult As System.Windows.Forms.DialogResult
        Dim newColor As Color
        Dim numericValueOfColor As Integer
        dlgResult = Me.dlgCurveColor.ShowDialog


        ' Cancel leaves the button color unchanged; any other result accepts the chosen color.
        If dlgResult = Windows.Forms.DialogResult.Cancel Then Exit Sub

        newColor = Me.dlgCurveColor.Color
        Me.btnColor.BackColor = newColor
        numericValueOfColor = newColor.ToArgb()
        ' Not flips all 32 ARGB bits to get contrasting text. For example, FF0000FF (opaque blue)
        ' becomes 00FFFF00, and the alpha byte flips as well.
        Me.btnColor.ForeColor = Color.FromArgb(Not (numericValueOfColor))
    End Sub

    Private Sub UpdateAttributes()
        ' The resolution combo's index selects a plot frequency from this array, and UpdateScreen
        ' maps it back. An index of -1 would be out of range here.
        Dim PlotFreqs() As Integer = {1, 2, 5, 10} 'Aren't user friendly to put into collection. Use array instead)
        Dim ix As Integer

        ' PlotWhich is coded 1 = maximum, 2 = average, 3 = each; if no option is checked, it falls
        ' back to 1.
        If optMaximum.Checked Then
            ix = 1
        ElseIf optAverage.Checked Then
            ix = 2
        ElseIf optEach.Checked Then
            ix = 3
        Else : ix = 1
        End If

        Me.m_DataCurve.DataName = Me.txtCurvename.Text.Trim
        With AttributesToEdit
            ' True means linear scaling; UpdateScreen treats False as logarithmic.
            .Item("Scaling") = optLinear.Checked
            .Item("PlotThisCurve") = chkPlotThisCurve.Checked
            .Item("PlotAnnotation") = chkPlotAnnotation.Checked
            .Item("Wrap") = chkWrapCurve.Checked

            .Item("Label") = Me.txtLabel.Text
            .Item("Unit") = Me.txtUnits.Text
            ' PlotType is stored 1-based while the combo is 0-based; UpdateScreen subtracts 1
            ' again.
            .Item("PlotType") = cmbPlotType.SelectedIndex + 1
            ' LineStyle and HatchStyle store the raw combo index, which follows the case order in
            ' the two draw handlers.
            .Item("LineStyle") = cmbLineStyles.SelectedIndex
            .Item("HatchStyle") = cmbFillStyle.SelectedIndex
            .Item("PlotFreq") = PlotFreqs(cmbResolution.SelectedIndex)
            ' The button's BackColor holds the last accepted color, so it serves as the stored
            ' value.
            .Item("Color") = Me.btnColor.BackColor
            .Item("PlotWhich") = ix
            .Item("LineWidth") = cmbLineWidth.SelectedIndex
        End With
    End Sub


    Private Sub UpdateScreen()
        Dim plotFreqinComboIndex As Integer
        Dim ix As Integer

        ix = AttributesToEdit.Item("PlotFreq")
        ' Make it easier for user to read setting. Plot freq will be cryptic
        Select Case ix
            Case 1
                plotFreqinComboIndex = 0
            Case 2
                plotFreqinComboIndex = 1
            Case 5
                plotFreqinComboIndex = 2
            Case 10
                plotFreqinComboIndex = 3
        End Select

        Dim curveCol As Color
        Dim plotWhich As Integer

        With AttributesToEdit
            optLinear.Checked = .Item("Scaling")
            ' Setting one radio button to False does not check the other, so the logarithmic
            ' option is checked explicitly.
            If optLinear.Checked = False Then optlogarithmic.Checked = True

            chkPlotThisCurve.Checked = .Item("PlotThisCurve")
            chkPlotAnnotation.Checked = .Item("PlotAnnotation")
            chkWrapCurve.Checked = .Item("Wrap")


            Me.txtLabel.Text = .Item("Label")
            Me.txtUnits.Text = .Item("Unit")
            Me.cmbPlotType.SelectedIndex = .Item("PlotType") - 1
            Me.cmbLineStyles.SelectedIndex = .Item("LineStyle")
            Me.cmbFillStyle.SelectedIndex = .Item("HatchStyle")
            Me.cmbResolution.SelectedIndex = plotFreqinComboIndex
            curveCol = .Item("Color")

            plotWhich = .Item("PlotWhich")
            Me.cmbLineWidth.SelectedIndex = .Item("LineWidth")
        End With

        ' Unknown codes default to maximum, matching the fallback in UpdateAttributes.
        Select Case plotWhich
            Case 1
                optMaximum.Checked = True
            Case 2
                optAverage.Checked = True
            Case 3
                optEach.Checked = True
            Case Else
                optMaximum.Checked = True
        End Select


        ix = curveCol.ToArgb()

        Me.btnColor.BackColor = curveCol

        ' The same bit inversion as in GetCurveColor gives the button a contrasting text color.
        Me.btnColor.ForeColor = Color.FromArgb(Not (ix))

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Edits reach the attribute collection only here; closing by any other route discards
        ' them.
        UpdateAttributes()
        Me.Close()
    End Sub

End Class
