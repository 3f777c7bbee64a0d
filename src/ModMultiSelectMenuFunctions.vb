' Keeps a context menu open for picking several items, and carries the picks between openings
' through item visibility. MenuOpened unchecks everything and, in multi-select mode, re-checks the
' visible items before showing all of them. MenuClosing hides the unchecked items, and it cancels
' the close while MenuCntrlDown is set. Every item must be a ToolStripMenuItem, since each is cast
' to one.
Option Strict On
Imports System.Windows.Forms
Module ModMultiSelectMenuFunctions
    Public MenuCntrlDown As Boolean = False

    Public Sub MenuClosing(ByVal MultiSelect As Boolean, _
    ByVal Menu As ContextMenuStrip, _
    ByRef e As System.Windows.Forms.ToolStripDropDownClosingEventArgs)
        Dim i As Integer = 0

        If MultiSelect = True And MenuCntrlDown = False Then
            CloseMultiSelectMenu(Menu)
            e.Cancel = False
        ElseIf MultiSelect = False Then
            e.Cancel = False
        Else
            ' In multi-select mode with MenuCntrlDown set, the close is cancelled so that more
            ' items can be picked.
            e.Cancel = True

        End If

    End Sub
    Public Sub MenuOpened(ByVal MultiSelect As Boolean, ByVal Menu As ContextMenuStrip)
        OpenMenuNormal(Menu)
        If MultiSelect = True Then
            OpenMenuToMultiSelect(Menu)
        End If

    End Sub

    Private Sub OpenMenuToMultiSelect(ByVal Menu As ContextMenuStrip)
        Dim i As Integer
        Dim NumberItemsVisible As Integer = 0

        ' Example: if the last close left B and C visible out of four items, two of four are
        ' visible, so B and C are checked again. When all or none are visible, nothing is checked.
        For i = 0 To Menu.Items.Count - 1
            If CType(Menu.Items(i), ToolStripMenuItem).Visible Then
                NumberItemsVisible = NumberItemsVisible + 1

            End If
        Next

        'Check the item that was clicked to open the menu if it is visible
        If NumberItemsVisible > 0 And NumberItemsVisible < Menu.Items.Count Then
            'Only check items that are visible
            For i = 0 To (Menu.Items.Count - 1)
                If (CType(Menu.Items(i), ToolStripMenuItem).Visible) Then
                    CType(Menu.Items(i), ToolStripMenuItem).Checked = True
                End If
            Next

        End If
        'Make Hidden objects visible
        For i = 0 To (Menu.Items.Count - 1)
            CType(Menu.Items(i), ToolStripMenuItem).Visible = True
        Next
    End Sub
    Private Sub OpenMenuNormal(ByVal Menu As ContextMenuStrip)
        Dim i As Integer

        For i = 0 To (Menu.Items.Count - 1)
            CType(Menu.Items(i), ToolStripMenuItem).Checked = False
        Next
    End Sub
    Private Sub CloseMultiSelectMenu(ByVal Menu As ContextMenuStrip)
        Dim i As Integer
        Dim NoItemChecked As Boolean = False

        For i = 0 To (Menu.Items.Count - 1)
            If CType(Menu.Items(i), ToolStripMenuItem).Checked = True Then
                CType(Menu.Items(i), ToolStripMenuItem).Checked = False
                ' NoItemChecked becomes True once a checked item is found; if none was found, the
                ' loop has hidden every item, so all of them are shown again.
                NoItemChecked = True
            Else
                CType(Menu.Items(i), ToolStripMenuItem).Visible = False
            End If
        Next
        If NoItemChecked = False Then
            For i = 0 To (Menu.Items.Count - 1)
                CType(Menu.Items(i), ToolStripMenuItem).Visible = True
            Next
        End If

    End Sub

End Module
