''' <summary>
''' PictureBox mouse and paint callbacks: press and move take coordinates and a clsAllSelectedItems
''' object; release, double-click and paint take the control's event arguments.
''' </summary>
Public Interface IGUIEvents
    Sub MouseDown(ByVal x As Double, ByVal y As Double, ByVal SelectedItems As clsAllSelectedItems)
    Sub MouseMove(ByVal x As Double, ByVal y As Double, ByVal SelectedItems As clsAllSelectedItems)
    Sub MouseUp(ByVal sender As PictureBox, ByVal e As MouseEventArgs)
    Sub MouseDblClick(ByVal sender As PictureBox, ByVal e As EventArgs)
    Sub Paint(ByVal sender As PictureBox, ByVal e As PaintEventArgs)
End Interface
