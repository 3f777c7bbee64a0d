''' <summary>
''' Edits one numeric curve by depth. The usrDataEntry column does the editing; this form hands it
''' the scroll bar, the resolution box and the OK button, and shows the depth of each row.
''' </summary>
Public Class frmDataEntry
    Private Const SCROLLBAR_SCALE As Integer = 100
    Private m_StepSize As Double = 1

    Public WriteOnly Property EditThisDataCurve() As clsDataCurve
        Set(ByVal value As clsDataCurve)
            m_StepSize = value.Track.StepSize
            Me.Text = value.DataName
            UsrDataEntry1.DataScrollBar = ScrlData
            UsrDataEntry1.DataResolution = cmbResolution
            UsrDataEntry1.Let_DataOKButton(btnOK)
            UsrDataEntry1.Let_DataCurve(value)
            UpdateScreen()
        End Set
    End Property

    ''' <summary>
    ''' Scrolls the first row to the step at or above Value, within the scroll bar's reach.
    ''' </summary>
    Public WriteOnly Property SetDepth() As Double
        Set(ByVal Value As Double)
            Dim ScrollValue As Integer = CInt(Fix(Value / m_StepSize + 0.001) * m_StepSize * SCROLLBAR_SCALE)
            If ScrollValue > ScrlData.Maximum - ScrlData.LargeChange Then ScrollValue = ScrlData.Maximum - ScrlData.LargeChange
            If ScrollValue < ScrlData.Minimum Then ScrollValue = ScrlData.Minimum
            ScrlData.Value = ScrollValue
        End Set
    End Property

    ''' <summary>
    ''' Row n shows the depth of box n: the first row's depth plus n - 1 steps divided by the
    ''' points per line of the chosen resolution.
    ''' </summary>
    Private Sub UpdateScreen()
        Dim PointsPerLine() As Integer = {1, 2, 5, 10}
        Dim Inc As Integer = 1
        Dim Num As Integer

        If cmbResolution.SelectedIndex >= 0 Then Inc = PointsPerLine(cmbResolution.SelectedIndex)
        For Each Ctrl As Control In Me.Controls
            If TypeOf Ctrl Is Label Then
                Num = CInt(Ctrl.Tag)
                If Num > 0 Then Ctrl.Text = Format(ScrlData.Value / SCROLLBAR_SCALE + (Num - 1) * m_StepSize / Inc, "####0.00")
            End If
        Next
    End Sub

    Private Sub ScrlData_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ScrlData.ValueChanged
        UpdateScreen()
    End Sub

    Private Sub cmbResolution_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbResolution.SelectedIndexChanged
        UpdateScreen()
    End Sub

    ''' <summary>
    ''' The column writes the boxes to the curve on the same click. Hide keeps the form, so the
    ''' column is still whole when it does.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Hide()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Hide()
    End Sub

    ''' <summary>
    ''' Mono's ShowDialog disables every open form, hidden ones too, and a window shown again keeps
    ''' its place beneath windows made since; shown, this one is usable and comes in front.
    ''' </summary>
    Private Sub frmDataEntry_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Visible Then
            Enabled = True
            BeginInvoke(New MethodInvoker(AddressOf BringToFront))
        End If
    End Sub

End Class
