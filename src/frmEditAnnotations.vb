' Lets the user list, add, delete and edit the annotations attached to the numeric data curves of
' a track set. The caller sets Messages and then Tracks, and setting Tracks fills the curve combo.
' Choosing a curve binds m_Annotations to that curve's annotation collection, creating one if it
' has none, and refills the annotation list. Add and update both check the boxes with ValidInput
' and then build a fresh clsAnnotationItem from them, and update removes the selected item first.
' Exit passes the tracks to m_Messages.UpdateTracks, and an Update event that arrives while
' m_DoNotUpdate is set is skipped once; any other Update event reloads the curves.
Imports System.Windows.Forms

Public Class frmEditAnnotations
    ''' <summary>
    ''' Set from the selected curve's Annotations in cmbCurveToAnnotate_SelectedIndexChanged, and
    ''' every Add and Remove on this form goes through it.
    ''' </summary>
    Private m_Annotations As clsAnnotationObject
    ''' <summary>
    ''' Set when the user clicks an entry in the annotation list, and cleared once an update has
    ''' replaced it.
    ''' </summary>
    Private SelectedAnnotation As clsAnnotationItem
    Private m_AllTracks As clsTrackObject ' all the tracks including all my tracks

    WithEvents m_Messages As clsMessages

    ''' <summary>
    ''' One-shot flag: Exit sets it, and m_Messages_Update clears it and skips that one event.
    ''' </summary>
    Private m_DoNotUpdate As Boolean


    Public WriteOnly Property Messages() As clsMessages
        Set(ByVal value As clsMessages)
            m_Messages = value
        End Set
    End Property

    ''' <summary>
    ''' Setting this rebuilds the curve combo at once, so Messages should already be set.
    ''' </summary>
    Public WriteOnly Property Tracks() As clsTrackObject
        Set(ByVal value As clsTrackObject)
            m_AllTracks = value
            InitCurves()
        End Set
    End Property
    ''' <summary>
    ''' Lists only non-null numeric curves. Items.Clear leaves no selection, so setting
    ''' SelectedIndex to 0 raises SelectedIndexChanged, which loads that curve's annotations and
    ''' re-enables the buttons. With no usable curve, the buttons stay disabled instead.
    ''' </summary>
    Private Sub InitCurves()
        ' called AFTER both messages and tracks have been set
        Dim AllCurves() As clsDataCurve = m_AllTracks.AllDataCurves()
        Dim thisCurve As clsDataCurve
        cmbCurveToAnnotate.Items.Clear()
        cmbCurveToAnnotate.DisplayMember = "DataName"
        For Each thisCurve In AllCurves
            If Not (thisCurve Is Nothing) Then
                If thisCurve.IsDataNumeric Then cmbCurveToAnnotate.Items.Add(thisCurve)
            End If
        Next
        If cmbCurveToAnnotate.Items.Count = 0 Then
            btnAddAnnotation.Enabled = False
            btnDeleteAnnotation.Enabled = False
            btnUpdateAnnotation.Enabled = False

        Else
            cmbCurveToAnnotate.SelectedIndex = 0
        End If
    End Sub


    Private Sub btnColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColor.Click
        ' change the color
        Dim results As System.Windows.Forms.DialogResult

        results = dlgAnnotationFillColor.ShowDialog
        ' A cancelled dialog keeps the previous color, because the button's BackColor is what
        ' AddAnnotation stores.
        If results <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        btnColor.BackColor = dlgAnnotationFillColor.Color

    End Sub
    ''' <summary>
    ''' Rebuilds the list from m_Annotations.AllItems, not from the argument. Each DictionaryEntry
    ''' value is added as a clsAnnotationItem.
    ''' </summary>
    Private Sub InitGui(ByVal AllAnnotations As clsAnnotationObject)
        lstAllAnnotations.Items.Clear()
        lstAllAnnotations.DisplayMember = "ToString"
        For Each DE As DictionaryEntry In m_Annotations.AllItems
            lstAllAnnotations.Items.Add(CType(DE.Value, clsAnnotationItem))
        Next

    End Sub

    Private Sub btnAddAnnotation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAnnotation.Click
        ' add something
        AddAnnotation()

    End Sub
    Private Sub RemoveAnnotation()
        Dim thisNote As clsAnnotationItem
        ' With nothing selected, the collection is left unchanged.
        If lstAllAnnotations.SelectedIndex < 0 Then Exit Sub
        thisNote = CType(lstAllAnnotations.SelectedItem, clsAnnotationItem)
        m_Annotations.Remove(thisNote)
        InitGui(m_Annotations)

    End Sub
    Private Sub AddAnnotation()
        If Not ValidInput() Then Exit Sub
        Dim x As Double
        Dim y As Double
        Dim AnnoHigh As Double
        Dim AnnoLow As Double
        Dim type As Integer
        Dim annoColor As Color
        Dim thisNote As clsAnnotationItem

        x = CType(txtStartDepth.Text, Double)
        y = CType(txtEndDepth.Text, Double)

        ' Depths are stored in ascending order, so a start of 1200 and an end of 1100 become 1100
        ' to 1200.
        If y < x Then
            Dim t As Double
            t = x : x = y : y = t
        End If
        type = cmbAnnotationType.SelectedIndex

        Select Case type
            Case 0 ' Value is low value. High value is always ZERO 
                AnnoLow = CType(txtLowValue.Text, Double)
                AnnoHigh = 0
            Case 1 ' value is high value. 
                AnnoHigh = CType(txtHighValue.Text, Double)
                AnnoLow = 0

            Case 2 ' value high, low both used. value low is NEGATIVE. Y value is RELATIVE TO anne high, low value
                AnnoLow = CType(txtLowValue.Text, Double)
                AnnoHigh = CType(txtHighValue.Text, Double)
        End Select
        ' The color comes from the button face, which btnColor_Click or UpdateBoxes last set.
        annoColor = btnColor.BackColor
        ' form user entries, we can add IF VALID and delete otherwise
        thisNote = New clsAnnotationItem
        With thisNote
            .StartDepth = x
            .EndDepth = y
            .ValueHigh = AnnoHigh
            .ValueLow = AnnoLow
            .AnnotationType = type
            .FillColor = annoColor
        End With
        ' If Add throws, the error goes to ErrorEvent and the list is not refreshed.
        Try

            m_Annotations.Add(thisNote)
            InitGui(m_Annotations)
        Catch ex As Exception
            ErrorEvent(ex)
        End Try
    End Sub
    Private Sub btnDeleteAnnotation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteAnnotation.Click
        ' remove something from the list 
        RemoveAnnotation()
    End Sub

    Private Sub lstAllAnnotations_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstAllAnnotations.MouseUp
        If lstAllAnnotations.SelectedIndex < 0 Then Exit Sub
        SelectedAnnotation = CType(lstAllAnnotations.SelectedItem, clsAnnotationItem)
        UpdateBoxes()
    End Sub
    ''' <summary>
    ''' Rounds to one decimal and pads zero to "0.0", so 1234.56 shows as "1234.6".
    ''' </summary>
    Private Function FormatBox(ByVal arg As Double) As String
        Return Format(arg, "####0.0")

    End Function
    ''' <summary>
    ''' The type is set last because its change handler writes "0" into the box the type does not
    ''' use. For type 0 that replaces the high value just filled in, which is stored as 0 anyway.
    ''' </summary>
    Private Sub UpdateBoxes()
        With SelectedAnnotation
            txtStartDepth.Text = FormatBox(.StartDepth)
            txtEndDepth.Text = FormatBox(.EndDepth)
            txtHighValue.Text = FormatBox(.ValueHigh)
            txtLowValue.Text = FormatBox(.ValueLow)
            btnColor.BackColor = .FillColor
            cmbAnnotationType.SelectedIndex = .AnnotationType
        End With
    End Sub

    Private Sub btnUpdateAnnotation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateAnnotation.Click
        ' update what's in the box
        If SelectedAnnotation Is Nothing Then Exit Sub
        ' Validation runs before the removal, so bad input leaves the selected annotation in
        ' place. Without it, Remove would succeed and Add would then bail out, losing the
        ' annotation.
        If Not ValidInput() Then Exit Sub
        ' very inefficient, but will work
        m_Annotations.Remove(SelectedAnnotation)
        ' Clearing the selection means a second Update click does nothing until another entry is
        ' clicked.
        SelectedAnnotation = Nothing
        InitGui(m_Annotations)
        ' The replacement is a new item built from the boxes, so the edited entry may land at a
        ' different place in the list.
        AddAnnotation()

    End Sub

    ''' <summary>
    ''' Both depths must be numeric and a type must be chosen. Type 0 needs the low value, type 1
    ''' the high value and type 2 both. An index outside 0 to 2 fails without any message.
    ''' </summary>
    Private Function ValidInput() As Boolean
        ' check to see everything is set
        If Not IsNumeric(txtStartDepth.Text) Then
            MsgBox("Needs a numeric start depth")
            Return False
        End If
        If Not IsNumeric(txtEndDepth.Text) Then
            MsgBox("Needs a numeric end depth")
            Return False
        End If
        If cmbAnnotationType.SelectedIndex < 0 Then
            MsgBox("Please select an annotation type")
            Return False
        End If

        Select Case cmbAnnotationType.SelectedIndex
            Case 0
                If Not IsNumeric(txtLowValue.Text) Then
                    MsgBox("Low value needs numeric value")
                    Return False
                End If


            Case 1
                If Not IsNumeric(txtHighValue.Text) Then
                    MsgBox("High value needs numeric value")
                    Return False
                End If

            Case 2
                If Not IsNumeric(txtLowValue.Text) Then
                    MsgBox("Low value needs numeric value")
                    Return False
                End If

                If Not IsNumeric(txtHighValue.Text) Then
                    MsgBox("High value needs numeric value")
                    Return False
                End If
            Case Else
                Return False


        End Select
        Return True

    End Function

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        ' Exit and update changes
        m_DoNotUpdate = True
        m_Messages.UpdateTracks(m_AllTracks)
        ' Setting this WithEvents field to Nothing also detaches the Update handler.
        m_Messages = Nothing
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Close without changes
        m_Messages = Nothing
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enables the boxes that the chosen type reads and puts "0" in the one it ignores. Type 2
    ''' keeps both values as they stand.
    ''' </summary>
    Private Sub cmbAnnotationType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAnnotationType.SelectedIndexChanged
        Select Case cmbAnnotationType.SelectedIndex
            Case 0
                txtLowValue.Enabled = True
                txtHighValue.Enabled = False
                txtHighValue.Text = "0"

            Case 1
                txtHighValue.Enabled = True
                txtLowValue.Enabled = False
                txtLowValue.Text = "0"
            Case 2
                txtLowValue.Enabled = True
                txtHighValue.Enabled = True

        End Select
    End Sub

    Private Sub cmbCurveToAnnotate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCurveToAnnotate.SelectedIndexChanged
        Dim Curve As clsDataCurve
        btnAddAnnotation.Enabled = True
        btnDeleteAnnotation.Enabled = True
        btnUpdateAnnotation.Enabled = True


        ' Replaces the annotation source, so any selection made under the previous curve still
        ' points at an item from that curve's collection.
        Curve = CType(cmbCurveToAnnotate.SelectedItem, clsDataCurve)
        m_Annotations = Curve.Annotations
        ' A curve with no collection gets an empty one here, so later Add calls always have a
        ' target.
        If m_Annotations Is Nothing Then
            Curve.Annotations = New clsAnnotationObject
        End If
        m_Annotations = Curve.Annotations
        InitGui(m_Annotations)

    End Sub

    Private Sub m_Messages_Update(ByVal Tracks As clsTrackObject) Handles m_Messages.Update


        ' Events that arrive after the form is disposed are ignored.
        If Me.IsDisposed Then Exit Sub
        If m_DoNotUpdate Then
            m_DoNotUpdate = False
            Exit Sub
        End If

        ' use it

        m_Annotations = Nothing
        ' Drops the old collection reference and rebuilds from the incoming tracks, so the first
        ' numeric curve becomes selected again.
        m_AllTracks = Tracks

        InitCurves()


    End Sub
End Class
