''' <summary>
''' Edit>Formation Lookup Wizard: finds the formation of frms.txt that best fits a typed name or
''' abbreviation; the module writes its answer into lblResult.
''' </summary>
Public Class frmFormationWizard

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        If txtFormation.Text.Trim = "" Then Exit Sub
        FormationWizard.FindFormationMatch2(txtFormation.Text.Trim)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Hide()
    End Sub

End Class
