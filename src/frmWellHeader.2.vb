' Shows a header record on a tabbed form and writes edits back to it, matching each control to a
' header value by the key stored in its Tag. UpdateScreen fills the controls on one tab page from
' the header, and UpdateHeaderData copies that page's control text back into it. Switching tabs
' saves the page being left, then loads the page being entered. The numbered combos save the
' current page, re-key a group of controls to the chosen number, then reload, so one set of
' controls edits many numbered entries.
Imports Microsoft.Office.Interop

Partial Public Class frmWellHeader
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Assigning a header at once fills the controls on the currently selected tab page.
    ''' </summary>
    Public Property EditHeaderClass() As IControlLookUp
        Get
            Return clsTestheader
        End Get
        Set(ByVal value As IControlLookUp)
            clsTestheader = value
            UpdateScreen(TabGPHeader.SelectedIndex)
        End Set
    End Property

    ''' <summary>
    ''' Controls without a Tag are skipped. Each tagged control's Text is replaced by the header
    ''' value stored under that Tag key, and the page is then passed to Form1.CheckHeaderPage.
    ''' </summary>
    Private Sub UpdateScreen(ByVal PageNo As Integer)
        ' Check if header is initialized
        If clsTestheader Is Nothing Then Exit Sub
        ' The flag stays False while controls are being filled. Setting Text can raise change
        ' events such as a combo's SelectedIndexChanged, and UpdateHeaderData refuses to run until
        ' the flag is True, so half-loaded text is not written back.
        UpdateScreenDone = False
        For Each ctlControl As Control In TabGPHeader.TabPages(PageNo).Controls
            If ctlControl.Tag IsNot Nothing Then
                ctlControl.Text = clsTestheader.Item(ctlControl.Tag.ToString)
            End If
        Next
        ' Check page
        Form1.CheckHeaderPage(clsTestheader, TabGPHeader.TabPages(PageNo))
        UpdateScreenDone = True
    End Sub

    ''' <summary>
    ''' Saves the chosen page only after a load has completed. This stops empty or stale control
    ''' text from overwriting header values.
    ''' </summary>
    Private Sub UpdateHeaderData(ByVal PageNo As Integer)
        ' Check if header is initialized
        If clsTestheader Is Nothing Then Exit Sub
        ' Check if update screen has been called
        If UpdateScreenDone = False Then Exit Sub
        For Each ctlControl As Control In TabGPHeader.TabPages(PageNo).Controls
            If ctlControl.Tag IsNot Nothing Then
                ' Stores the text under the control's current Tag, so a re-keyed control saves to
                ' its new numbered key.
                clsTestheader.Add(ctlControl.Tag.ToString, ctlControl.Text)
            End If
        Next
    End Sub

    ''' <summary>
    ''' During Deselecting, SelectedIndex still points to the page being left, so this saves that
    ''' page before the switch.
    ''' </summary>
    Private Sub TabGPHeader_Deselecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles TabGPHeader.Deselecting
        Dim tbcControl As TabControl
        tbcControl = CType(sender, TabControl)
        UpdateHeaderData(tbcControl.SelectedIndex)
    End Sub

    ''' <summary>
    ''' By now SelectedIndex is the new page, which gets loaded.
    ''' </summary>
    Private Sub TabGPHeader_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabGPHeader.SelectedIndexChanged
        Dim tbcControl As TabControl
        tbcControl = CType(sender, TabControl)
        UpdateScreen(tbcControl.SelectedIndex)
    End Sub

    ''' <summary>
    ''' The order matters. Text is saved under the old Tag keys first, then the keys change, then
    ''' the screen reloads under the new keys. Reversing this would file the old entry's text under
    ''' the new number.
    ''' </summary>
    Private Sub cmbCoreNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCoreNo.SelectedIndexChanged
        Dim N As Integer

        If Not IsNumeric(cmbCoreNo.Text) Then Exit Sub
        UpdateHeaderData(TabGPHeader.SelectedIndex)

        ' IsNumeric also accepts decimals. CInt rounds them, so "2.5" becomes entry 2 under
        ' banker's rounding.
        N = CInt(cmbCoreNo.Text)
        InitCores(N)

        UpdateScreen(TabGPHeader.SelectedIndex)

    End Sub

    ''' <summary>
    ''' Each key gets the core number appended. For CoreNo 3, cmbCoreType gets the Tag
    ''' "txtCoreType3".
    ''' </summary>
    Private Sub InitCores(ByVal CoreNo As Integer)

        cmbCoreType.Tag = "txtCoreType" & CoreNo.ToString.Trim
        txtCoreFormation.Tag = "txtCoreFormation" & CoreNo.ToString.Trim
        UsrRegexControl9.Tag = "txtCoreFrom" & CoreNo.ToString.Trim
        UsrRegexControl10.Tag = "txtCoreTo" & CoreNo.ToString.Trim
        UsrRegexControl11.Tag = "txtCoreCut" & CoreNo.ToString.Trim
        UsrRegexControl12.Tag = "txtCoreRecovered" & CoreNo.ToString.Trim
        txtCoreComments.Tag = "txtCoreComments" & CoreNo.ToString.Trim

    End Sub

    Private Sub InitSideWallCores(ByVal CoreNo As Integer)

        txtSideWallFormation.Tag = "txtSideWallFormation" & CoreNo.ToString.Trim
        UsrRegexControl13.Tag = "txtSideWallCoreDepth" & CoreNo.ToString.Trim

    End Sub

    Private Sub InitDSTs(ByVal DSTNo As Integer)

        UsrRegexControl112.Tag = "txtDSTFrom" & DSTNo.ToString.Trim
        UsrRegexControl113.Tag = "txtDSTTo" & DSTNo.ToString.Trim
        txtDSTCompany.Tag = "txtDSTCompany" & DSTNo.ToString.Trim
        txtDSTType.Tag = "txtDSTType" & DSTNo.ToString.Trim
        txtDSTFormation.Tag = "txtDSTFormation" & DSTNo.ToString.Trim
        txtDSTFlow.Tag = "txtDSTFlow" & DSTNo.ToString.Trim
        txtDSTRecovery.Tag = "txtDSTRecovery" & DSTNo.ToString.Trim

    End Sub

    Private Sub InitPP(ByVal PPNo As Integer)

        UsrRegexControl114.Tag = "txtPPDepth" & PPNo.ToString.Trim
        txtPPFormation.Tag = "txtPPFormation" & PPNo.ToString.Trim
        txtPPPressure.Tag = "txtPPPressure" & PPNo.ToString.Trim

    End Sub

    Private Sub InitRunNos(ByVal RunNo As Integer)

        txtRunCompany.Tag = "txtRunCompany" & RunNo.ToString.Trim
        UsrRegexControl14.Tag = "txtRunFrom" & RunNo.ToString.Trim
        UsrRegexControl111.Tag = "txtRunTo" & RunNo.ToString.Trim
        txtRunLogSuite.Tag = "txtRunLogSuite" & RunNo.ToString.Trim
        txtRunComment.Tag = "txtRunComment" & RunNo.ToString.Trim

    End Sub


    ''' <summary>
    ''' Follows the same save, re-key, reload order as cmbCoreNo, applied to the side-wall core
    ''' controls.
    ''' </summary>
    Private Sub cmbSideWallCoreNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSideWallCoreNo.SelectedIndexChanged
        Dim N As Integer

        If Not IsNumeric(cmbSideWallCoreNo.Text) Then Exit Sub
        UpdateHeaderData(TabGPHeader.SelectedIndex)

        N = CInt(cmbSideWallCoreNo.Text)
        InitSideWallCores(N)

        UpdateScreen(TabGPHeader.SelectedIndex)


    End Sub

    ''' <summary>
    ''' Follows the same save, re-key, reload order, applied to the DST controls.
    ''' </summary>
    Private Sub cmbDSTNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDSTNo.SelectedIndexChanged
        Dim N As Integer

        If Not IsNumeric(cmbDSTNo.Text) Then Exit Sub
        UpdateHeaderData(TabGPHeader.SelectedIndex)

        N = CInt(cmbDSTNo.Text)
        InitDSTs(N)

        UpdateScreen(TabGPHeader.SelectedIndex)

    End Sub

    ''' <summary>
    ''' Follows the same save, re-key, reload order, applied to the pressure-point controls.
    ''' </summary>
    Private Sub cmbPressurePoint_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPressurePoint.SelectedIndexChanged
        Dim N As Integer

        If Not IsNumeric(cmbPressurePoint.Text) Then Exit Sub
        UpdateHeaderData(TabGPHeader.SelectedIndex)

        N = CInt(cmbPressurePoint.Text)
        InitPP(N)

        UpdateScreen(TabGPHeader.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Follows the same save, re-key, reload order, applied to the run controls.
    ''' </summary>
    Private Sub cmbRunNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbRunNo.SelectedIndexChanged
        Dim N As Integer

        If Not IsNumeric(cmbRunNo.Text) Then Exit Sub
        UpdateHeaderData(TabGPHeader.SelectedIndex)

        N = CInt(cmbRunNo.Text)
        InitRunNos(N)

        UpdateScreen(TabGPHeader.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Closes without saving the current page. Pages left earlier, or entries switched away from,
    ''' were already written to the header.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves the visible page before closing, because only tab changes and combo changes save
    ''' anything otherwise.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        UpdateHeaderData(TabGPHeader.SelectedIndex)
        Me.Close()
    End Sub

    Private Sub frmWellHeader_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

End Class
