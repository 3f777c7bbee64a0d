''' <summary>
''' Pairs the cross-reference entries in lstDataMatch with curve names offered in cmbMatchWith.
''' MoveTo writes the combo's text into the selected entry's m_DataCurveName and takes that name out
''' of the combo, while MoveFrom returns the name to the combo and blanks the field. Both then call
''' UpdateGui, which rebuilds both lists so each list shows the current pairing. OK and Cancel both
''' only hide the form, so the assignments persist either way.
''' </summary>
Public Class frmXMLCrossReferences

    Dim coll As New System.Collections.ObjectModel.Collection(Of ModImportGP_XML.ClsDataCrossReference)
  
    Private Sub btnMoveTo_Click(sender As Object, e As EventArgs) Handles btnMoveTo.Click
        Call MoveTo()
    End Sub

    Private Sub btnMoveFrom_Click(sender As Object, e As EventArgs) Handles btnMoveFrom.Click
        Call MoveFrom()
    End Sub

    Private Sub MoveTo()
        If cmbMatchWith.Text = "" Then Exit Sub
        If lstDataMatch.SelectedItem Is Nothing Then Exit Sub
        Dim tmpCross As ModImportGP_XML.ClsDataCrossReference = CType(lstDataMatch.SelectedItem, ModImportGP_XML.ClsDataCrossReference)
        ' Only an unassigned entry takes a name, so an assigned one must first go through
        ' MoveFrom.
        If tmpCross.m_DataCurveName = "" Then
            tmpCross.m_DataCurveName = cmbMatchWith.Text
            Dim strCurve As String = cmbMatchWith.Text
            cmbMatchWith.Items.Remove(strCurve)
            Call UpdateGui()
        End If
    End Sub

    Private Sub MoveFrom()
        If lstDataMatch.SelectedItem Is Nothing Then Exit Sub
        Dim tmpCross As ModImportGP_XML.ClsDataCrossReference = CType(lstDataMatch.SelectedItem, ModImportGP_XML.ClsDataCrossReference)
        Dim strCurve As String = tmpCross.m_DataCurveName
        ' With no name assigned there is nothing to return, so no blank item is added to the
        ' combo.
        If strCurve = "" Then Exit Sub
        cmbMatchWith.Items.Add(strCurve)
        tmpCross.m_DataCurveName = ""
        Call UpdateGui()
    End Sub

    Public Sub UpdateGui()
        Call UpdateListBox()
        Call UpdateComboBox()
    End Sub

    Private Sub UpdateListBox()
        coll.Clear()
        ' The list is copied out, cleared and refilled so each entry's changed text is shown.
        For Each tmp As Object In lstDataMatch.Items
            coll.Add(CType(tmp, ModImportGP_XML.ClsDataCrossReference))
        Next

        lstDataMatch.Items.Clear()
        lstDataMatch.DisplayMember = "ToString"

        For Each tmpCross As ModImportGP_XML.ClsDataCrossReference In coll
            lstDataMatch.Items.Add(tmpCross)
        Next
    End Sub

    Private Sub UpdateComboBox()

        ' Rebuilt in its existing order, so a name returned by MoveFrom stays last.
        Dim strColl As New Collection
        For Each tmpString As Object In cmbMatchWith.Items
            strColl.Add(tmpString)
        Next

        cmbMatchWith.Items.Clear()
        For Each tmpString As Object In strColl
            cmbMatchWith.Items.Add(tmpString)
        Next

    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.Hide()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Hide()
    End Sub
End Class
