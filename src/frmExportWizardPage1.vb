''' <summary>
''' Wizard page for ticking databases in a checked list. Next copies the text of the checked entries
''' into an array and hides the page. The caller checks PressedNext before reading
''' DatabasesToExport.
''' </summary>
Public Class frmExportWizardPage1
    Private m_PressedNext As Boolean
    Private m_ExportDataBase() As String

    Public ReadOnly Property PressedNext() As Boolean
        Get
            Return m_PressedNext
        End Get
    End Property

    Public ReadOnly Property DatabasesToExport() As String()
        Get
            Return m_ExportDataBase
        End Get
    End Property

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Dim NumDatabases As Integer

        ' Count minus one is the upper bound for ReDim. With nothing ticked it is -1, so the page
        ' stays open and the earlier array is kept.
        NumDatabases = chkDatabases.CheckedItems.Count - 1
        If NumDatabases < 0 Then
            m_PressedNext = False
            Return
        End If

        ReDim m_ExportDataBase(NumDatabases)
        For i As Integer = 0 To chkDatabases.CheckedItems.Count - 1
            m_ExportDataBase(i) = chkDatabases.CheckedItems(i).ToString
        Next
        m_PressedNext = True
        Me.Hide()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_PressedNext = False
        Me.Hide()
    End Sub
End Class
