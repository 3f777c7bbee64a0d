''' <summary>
''' Dialog that computes an angle from two measured-depth/true-vertical-depth pairs. Each search
''' button fills its TVD box by scanning the assigned curve around the typed MD. CurveToSearch must
''' be set first, or both searches do nothing. Units only relabels four captions. OK and Cancel both
''' just hide the form, so its fields and text boxes are kept for the next Show.
''' </summary>
Public Class frmTVDPlanner
    Dim m_TVDcurve As clsDataCurve = Nothing
    Dim m_stepsize As Double
    Dim m_Units As String
    Public WriteOnly Property CurveToSearch() As clsDataCurve
        Set(ByVal Value As clsDataCurve)
            m_TVDcurve = Value
            ' The step size is read once, here, so Value must not be Nothing.
            m_stepsize = m_TVDcurve.Track.StepSize
        End Set
    End Property
    Public WriteOnly Property Units() As String
        Set(ByVal Value As String)
            m_Units = Value
            ' The match ignores case; any other unit text leaves the labels as they were.
            Select Case m_Units.ToUpper
                Case "METER"
                    Label9.Text = "m"
                    Label10.Text = "m"
                    Label11.Text = "m"
                    Label12.Text = "m"
                Case "FEET"
                    Label9.Text = "ft"
                    Label10.Text = "ft"
                    Label11.Text = "ft"
                    Label12.Text = "ft"
            End Select
        End Set
    End Property

    Private Sub btnCalculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalculate.Click
        Dim MD1 As Double = 0#
        Dim MD2 As Double = 0#
        Dim TVD1 As Double = 0#
        Dim TVD2 As Double = 0#
        Dim angle As Double = 0#

        If Not IsNumeric(txtMD1.Text) Then
            MsgBox("MD1 must be a number")
        Else
            ' Math.Abs means a negative entry is used as its positive value.
            MD1 = Math.Abs(Val(txtMD1.Text))
            If Not IsNumeric(txtTVD1.Text) Then
                MsgBox("TVD1 must be a number")
            Else
                TVD1 = Math.Abs(Val(txtTVD1.Text))
                If Not IsNumeric(txtMD2.Text) Then
                    MsgBox("MD2 must be a number")
                Else
                    MD2 = Math.Abs(Val(txtMD2.Text))
                    If Not IsNumeric(txtTVD2.Text) Then
                        MsgBox("TVD2 must be a number")
                    Else
                        TVD2 = Math.Abs(Val(txtTVD2.Text))
                        ' MD2 must strictly exceed MD1, so the MD difference in the angle formula
                        ' is always positive.
                        If MD2 <= MD1 Then
                            MsgBox("MD2 must be greater than or equal to MD1")
                        Else
                            ' Adding 90 degrees measures the angle from vertical. For example, MD
                            ' 100 to 200 with TVD 100 to 150 gives atan2(50, 100) = 26.57 degrees,
                            ' plus 90, so 116.57 is shown. Equal TVDs give exactly 90.
                            angle = Math.Atan2((TVD2 - TVD1), (MD2 - MD1)) + 0.5 * Math.PI
                            lblAngle.Text = (angle * 180 / Math.PI).ToString("#0.00")
                        End If
                    End If
                End If
            End If
        End If



    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Hide()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Hide()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Dim v As Double
        Dim Depth As Double = 0.0#
        Dim DumpValue As Double
        Dim MaxV As Double = -1000
        Dim Index As Double
        Dim Top As Double
        Dim Bottom As Double
        Index = 0.0#
        If Not IsNumeric(txtMD1.Text) Then Exit Sub
        Depth = Val(txtMD1.Text)
        ' A step size that is not positive is replaced by 1. This keeps the loop step from being
        ' zero, and the replacement persists in the field.
        If m_stepsize <= 0 Then m_stepsize = 1


        If m_TVDcurve Is Nothing Then Return

        ' The window spans half a step on each side of the depth. With step 0.5 and depth 100, it
        ' runs from 99.75 to 100.25 in increments of 0.05.
        Top = (Depth - 0.5 * m_stepsize)
        Bottom = (Depth + 0.5 * m_stepsize)
        For v = Top To Bottom Step 0.1 * m_stepsize
            ' Math.Round snaps to the nearest point on the tenth-step grid, so 99.53 becomes 99.5.
            Index = Math.Round(v / (0.1 * m_stepsize)) * 0.1 * m_stepsize
            ' Only depths where the curve's default indexer evaluates true are read through Item.
            If m_TVDcurve(Index) Then
                DumpValue = m_TVDcurve.Item(Index)
                If DumpValue > MaxV Then MaxV = DumpValue
            End If
        Next
        ' MaxV starts at -1000, so if no sample qualifies, the box shows -1000.00.
        Me.txtTVD1.Text = (MaxV).ToString("#####0.00")

    End Sub

    Private Sub btnSearch2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch2.Click
        Dim v As Double
        Dim Depth As Double = 0.0#
        Dim DumpValue As Double
        Dim MaxV As Double = -1000
        Dim Index As Double
        Dim Top As Double
        Dim Bottom As Double
        Index = 0.0#
        If Not IsNumeric(txtMD2.Text) Then Exit Sub
        Depth = Val(txtMD2.Text)
        If m_stepsize <= 0 Then m_stepsize = 1

        If m_TVDcurve Is Nothing Then Return

        Top = (Depth - 0.5 * m_stepsize)
        Bottom = (Depth + 0.5 * m_stepsize)
        ' This uses the same window and grid rounding as the first search, applied to MD2.
        For v = Top To Bottom Step 0.1 * m_stepsize
            Index = Math.Round(v / (0.1 * m_stepsize)) * 0.1 * m_stepsize
            If m_TVDcurve(Index) Then
                DumpValue = m_TVDcurve.Item(Index)
                If DumpValue > MaxV Then MaxV = DumpValue
            End If
        Next
        Me.txtTVD2.Text = (MaxV).ToString("#####0.00")
    End Sub
End Class
