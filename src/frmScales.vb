''' <summary>
''' Edits the scale ranges of a numeric curve: from and to depth, and the low and high values the
''' track's edges stand for over that range.
''' </summary>
Public Class frmScales
    Private m_Curve As clsDataCurve

    ''' <summary>
    ''' Fills the grid from the curve's scales; a curve without any starts with one range over all
    ''' its depths, from 0 to 100.
    ''' </summary>
    Public WriteOnly Property CurveToEdit() As clsDataCurve
        Set(ByVal value As clsDataCurve)
            Dim MaxDepth, MinDepth As Double
            m_Curve = value
            Me.Text = "Scales of " & value.DataName
            ' An edit left open when the dialog was last hidden is dropped before its rows go.
            grdScales.CancelEdit()
            grdScales.EndEdit()
            grdScales.Rows.Clear()
            If value.Scales IsNot Nothing Then
                For Index As Integer = 1 To value.Scales.Count
                    With CType(value.Scales.Item(Index), clsScaleItem)
                        grdScales.Rows.Add(.FromDepth, .ToDepth, .ScaleLow, .ScaleHigh)
                    End With
                Next
            End If
            If grdScales.Rows.Count <= 1 Then
                value.FindDepthLimits(MaxDepth, MinDepth)
                grdScales.Rows.Add(MinDepth, MaxDepth, 0, 100)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The curve's scales change only when every row is valid.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim NewScales As New clsScaleObject
        Dim Item As clsScaleItem

        ' A cell still being edited takes its text only if it reads as the cell's number.
        If Not grdScales.EndEdit() Then
            MsgBox("Every value must be a number.")
            Exit Sub
        End If
        For Each Row As DataGridViewRow In grdScales.Rows
            If Not Row.IsNewRow Then
                For Each Cell As DataGridViewCell In Row.Cells
                    If Not IsNumeric(Cell.Value) Then
                        MsgBox("Every value must be a number.")
                        Exit Sub
                    End If
                Next
                Item = New clsScaleItem
                Item.FromDepth = CDbl(Row.Cells(0).Value)
                Item.ToDepth = CDbl(Row.Cells(1).Value)
                Item.ScaleLow = CDbl(Row.Cells(2).Value)
                Item.ScaleHigh = CDbl(Row.Cells(3).Value)
                If Item.FromDepth >= Item.ToDepth Then
                    MsgBox("From depth must be less than to depth.")
                    Exit Sub
                End If
                If Item.ScaleLow = Item.ScaleHigh Then
                    MsgBox("Low and high values must differ.")
                    Exit Sub
                End If
                NewScales.Add("1", Item)
            End If
        Next
        If NewScales.Count = 0 Then
            MsgBox("Enter at least one scale.")
            Exit Sub
        End If
        If m_Curve.Scales Is Nothing Then m_Curve.Scales = New clsScaleObject
        m_Curve.Scales.Clear()
        For Index As Integer = 1 To NewScales.Count
            m_Curve.Scales.Add("1", NewScales.Item(Index))
        Next
        Hide()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Hide()
    End Sub

    ''' <summary>
    ''' Mono's ShowDialog disables every open form, hidden ones too, and a window shown again keeps
    ''' its place beneath windows made since; shown, this one is usable and comes in front.
    ''' </summary>
    Private Sub frmScales_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Visible Then
            Enabled = True
            BeginInvoke(New MethodInvoker(AddressOf BringToFront))
        End If
    End Sub

End Class
