''' <summary>
''' Lets the user edit the zone settings of the first track whose grid is a clsDrawLitho: a list of
''' depth zones plus fill options (lithology pattern or solid colour) and a plot flag. Setting
''' AllTracks starts everything, because it finds the track, fetches or creates its clsZoneObject
''' and loads the controls. Control events write straight back into that zone object through
''' UpdateZoneObject, and UpdateGui pushes the object's state back into the controls and redraws the
''' lithology sample. OK stores the object in the track and passes all tracks to the Updater, so
''' both AllTracks and Updater must be set before OK is pressed.
''' </summary>
Public Class frmZoneEntry

    'Attributes required for entering one zone object
    Private m_Track As clsTrackItem
    Private m_AllTracks As clsTrackObject
    Private m_ZoneObject As clsZoneObject
    ''' <summary>
    ''' Filled only by a successful ValidateGui; btnAdd reads it straight after that call returns
    ''' True.
    ''' </summary>
    Private m_ValidZoneItem As clsZoneItem
    Private m_CurrentColor As Color

    Private WithEvents m_Updater As clsMessages

    ' Form property
    Public Property AllTracks() As clsTrackObject
        Get
            Return m_AllTracks
        End Get

        Set(ByVal Value As clsTrackObject)

            ' The assignment must come before InitForm, which walks this collection.
            m_AllTracks = Value
            InitForm()

        End Set

    End Property

    Public Property Updater() As clsMessages

        Get
            Return m_Updater
        End Get

        Set(ByVal Value As clsMessages)

            m_Updater = Value

        End Set

    End Property

    Private Sub InitForm()

        ' Find the zone track

        Dim objTrack As clsTrackItem
        ' Only the first matching track is used, because of Exit For. If no track matches, m_Track
        ' and m_ZoneObject stay unset and the form shows nothing.
        For Each objTrack In m_AllTracks.AllTrackItems

            If Not objTrack Is Nothing Then
                If TypeOf (objTrack.Grid) Is clsDrawLitho Then
                    Me.m_Track = objTrack
                    EditZoneInTrack()
                    Exit For
                End If
            End If
        Next

    End Sub

    Private Sub EditZoneInTrack()
        'Finds a zone object in the track items. If there is a zone, then
        'retrieve it. Otherwise, create a new zone object.
        If m_Track.Item("objZone") Is Nothing Then
            Console.WriteLine("new object")
            m_ZoneObject = New clsZoneObject
            ' A newly created zone object is stored in the track at once, so the track holds it
            ' even if the form is later cancelled.
            m_Track.Item("objZone") = m_ZoneObject

        Else
            m_ZoneObject = m_Track.Item("objZone")

        End If

        ' The colour and plot flag are read before InitScreen and UpdateGui, and UpdateGui then
        ' reloads them from the zone object anyway.
        m_CurrentColor = m_ZoneObject.FillColor

        Me.chkPlotZones.Checked = m_ZoneObject.PlotZones

        Call InitScreen()
        Call UpdateGui()

    End Sub

    Private Sub InitScreen()
        'Initialize required screen values

        ' Populate lithology list
        ' Had to use temporay variable as ByRef was returning weird values.
        Dim cmbtemp As ComboBox = Me.cmbLithologies
        ' The combo box is passed through a local variable and then assigned back, so the field
        ' ends up with whatever the call leaves in that variable.
        Call ModZonePainting.PopulateZoneLithos(cmbtemp)
        Me.cmbLithologies = cmbtemp

    End Sub

    Private Sub UpdateZoneObject()

        ' Copies the current control states into the zone object; every option, checkbox and
        ' colour handler below depends on this.
        m_ZoneObject.FillLitho = Me.optFillLitho.Checked
        m_ZoneObject.FillLithology = Me.cmbLithologies.Text
        m_ZoneObject.FillSolid = Me.optFillSolid.Checked
        m_ZoneObject.PlotZones = Me.chkPlotZones.Checked

        m_ZoneObject.FillColor = m_CurrentColor


        Me.btnSelectColor.BackColor = m_CurrentColor

        ' Calculate foreground color
        Dim lngRGB As Integer, i As Integer
        With m_CurrentColor
            lngRGB = .ToArgb()
        End With

        ' Inverting all 32 bits flips each channel, alpha included. For example, an RGB of FF0000
        ' gives 00FFFF, so the button text contrasts with its background.
        i = Not lngRGB
        btnSelectColor.ForeColor = Color.FromArgb(i)


    End Sub

    Private Sub UpdateGui()
        Dim sSuccess As String
        Dim picTemp As New Bitmap(75, 11)


        ' Rebuilds the zone list from the zone object, so any add or delete shows up only after
        ' this call.
        Call m_ZoneObject.FillListBox(Me.lstAllZoneVariables)

        ' Update Zone object
        Me.optFillLitho.Checked = m_ZoneObject.FillLitho
        Me.optFillSolid.Checked = m_ZoneObject.FillSolid
        Me.cmbLithologies.Text = m_ZoneObject.FillLithology
        Me.chkPlotZones.Checked = m_ZoneObject.PlotZones

        ' Finds current color
        m_CurrentColor = m_ZoneObject.FillColor

        ' Sets current Color
        Me.btnSelectColor.BackColor = Me.m_CurrentColor

        ' Calculate foreground color
        Dim i As Integer, lngRGB As Integer
        With m_CurrentColor
            lngRGB = .ToArgb()
        End With

        i = Not lngRGB
        btnSelectColor.ForeColor = Color.FromArgb(i)


        Dim objGraphics As Graphics
        Dim objGraphicOutput As clsGraphicOutput

        objGraphics = Graphics.FromImage(picTemp)
        objGraphicOutput = New clsGraphicOutput(objGraphics)
        ' Draws the selected lithology's pattern into the 75x11 bitmap, using the trimmed combo
        ' text for both name arguments.
        sSuccess = DefLithoNET(objGraphicOutput, Me.cmbLithologies.Text.Trim, Me.cmbLithologies.Text.Trim, 0, 0.2, 0, True)
        objGraphics.Dispose()


        ' And update the graphics
        Dim objOldImage As Image = Me.picSampleLitho.Image
        Me.picSampleLitho.Image = picTemp
        ' The old image is disposed only after the new one is assigned, so the picture box never
        ' holds a disposed image.
        If Not objOldImage Is Nothing Then objOldImage.Dispose()

    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        'Update current zone with parameters

        If Not Me.ValidateGui() Then
            Exit Sub
        Else
            ' ValidateGui builds a fresh clsZoneItem on each success, so every Add stores a new
            ' object rather than reusing an earlier one.
            m_ZoneObject.AddZone = m_ValidZoneItem
        End If


        Call Me.UpdateGui()

    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Dim objZoneItem As clsZoneItem
        'Edit the currently selected zones

        If Me.lstAllZoneVariables.SelectedIndex >= 0 Then

            ' Retrieve zone from list and present it on screen
            objZoneItem = Me.lstAllZoneVariables.SelectedItem
            ' Loads all six depth values into the text boxes for editing.
            With objZoneItem
                txtMDStart.Text = fmt(.ZoneMDStart)
                Me.txtTVDStartTop.Text = fmt(.ZoneTVDStartTop)
                Me.txtTVDStartBottom.Text = fmt(.ZoneTVDStartBottom)
                Me.txtMDEnd.Text = fmt(.ZoneMDEnd)
                Me.txtTVDEndTop.Text = fmt(.ZoneTVDEndTop)
                Me.txtTVDEndBottom.Text = fmt(.ZoneTVDEndBottom)
            End With

            ' Delete zone
            Me.lstAllZoneVariables.Items.Remove(objZoneItem)
            Me.m_ZoneObject.DeleteZone(objZoneItem)
        End If

    End Sub

    Private Function fmt(ByVal Arg As Double) As String

        ' Keeps at least one integer digit and exactly one decimal, so 1234.56 becomes "1234.6"
        ' and 0.04 becomes "0.0".
        Return Format(Arg, "####0.0")

    End Function

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Delete the currently selected zones
        Dim objZoneItem As clsZoneItem

        If Me.lstAllZoneVariables.SelectedIndex >= 0 Then
            objZoneItem = Me.lstAllZoneVariables.SelectedItem
            ' Only the zone object is changed here; UpdateGui then rebuilds the list from it.
            m_ZoneObject.DeleteZone(objZoneItem)
        Else
            ' Nothing to do
            Exit Sub
        End If

        Call Me.UpdateGui()

    End Sub

    Private Function ValidateGui() As Boolean
        ' Validates that all fields are entered and within range
        Dim dblStartMD As Double
        Dim dblEndMD As Double
        Dim dblStartTVDTop As Double
        Dim dblEndTVDTop As Double
        Dim dblStartTVDBottom As Double
        Dim dblEndTVDBottom As Double

        ' Validate MD Start
        If Not IsNumeric(Me.txtMDStart.Text) Then
            MsgBox("MD Start must be a number")
            Return False
        Else
            ' The text is converted implicitly to Double; IsNumeric has already ruled out
            ' non-numeric input.
            dblStartMD = txtMDStart.Text
        End If

        ' Validate TVD start top
        If Not IsNumeric(Me.txtTVDStartTop.Text) Then
            MsgBox("TVD start top must be a number.")
            Return False
        Else
            dblStartTVDTop = Me.txtTVDStartTop.Text
        End If

        ' Validate TVD start bottom
        If Not IsNumeric(Me.txtTVDStartBottom.Text) Then
            MsgBox("TVD start bottom must be a number.")
            Return False
        Else
            dblStartTVDBottom = Me.txtTVDStartBottom.Text
        End If


        ' Validate MD End
        If Not IsNumeric(Me.txtMDEnd.Text) Then
            MsgBox("MD End must be a number")
            Return False
        Else
            dblEndMD = txtMDEnd.Text
        End If

        ' Validate TVD end top
        If Not IsNumeric(Me.txtTVDEndTop.Text) Then
            MsgBox("TVD end top must be a number.")
            Return False
        Else
            dblEndTVDTop = Me.txtTVDEndTop.Text
        End If

        ' Validate TVD end bottom
        If Not IsNumeric(Me.txtTVDEndBottom.Text) Then
            MsgBox("TVD end bottom must be a number.")
            Return False
        Else
            dblEndTVDBottom = Me.txtTVDEndBottom.Text
        End If

        ' Check order
        If dblStartMD > dblEndMD Then
            MsgBox("MD start must be less than MD End.")
            Return False
        End If

        If dblStartMD < 0 Then
            MsgBox("MD start must be greater than zero.")
            Return False
        End If

        If dblEndMD <= 0 Then
            MsgBox("MD end must be greater than zero.")
            Return False
        End If

        ' Top may equal bottom at each end, and any TVD value of 0 is accepted because only
        ' negatives are rejected.
        If dblStartTVDTop > dblStartTVDBottom Then
            MsgBox("TVD start top must be less than TVD start bottom.")
            Return False
        End If

        If dblStartTVDTop < 0 Then
            MsgBox("TVD start top must be greater than zero.")
            Return False
        End If

        If dblStartTVDBottom < 0 Then
            MsgBox("TVD start bottom must be greater than zero.")
            Return False
        End If

        If dblEndTVDTop > dblEndTVDBottom Then
            MsgBox("TVD end top must be less than TVD end bottom.")
            Return False
        End If

        If dblEndTVDTop < 0 Then
            MsgBox("TVD end top must be greater than zero.")
            Return False
        End If

        If dblEndTVDBottom < 0 Then
            MsgBox("TVD end bottom must be greater than zero.")
            Return False
        End If

        ' Update values
        m_ValidZoneItem = New clsZoneItem
        With m_ValidZoneItem

            .ZoneMDStart = dblStartMD
            .ZoneTVDStartTop = dblStartTVDTop
            .ZoneTVDStartBottom = dblStartTVDBottom
            .ZoneMDEnd = dblEndMD
            .ZoneTVDEndTop = dblEndTVDTop
            .ZoneTVDEndBottom = dblEndTVDBottom

        End With

        Return True

    End Function

    Private Sub btnSelectColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectColor.Click
        'Selects the fill color

        ' Cancel in the colour dialog keeps the current colour.
        If dlgSelectColor.ShowDialog() = DialogResult.OK Then
            m_CurrentColor = dlgSelectColor.Color
            ' UpdateZoneObject stores the colour and also repaints the button's background and
            ' text colours.
            UpdateZoneObject()
        End If

    End Sub

    Private Sub optFillLitho_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles optFillLitho.MouseUp
        ' Runs on MouseUp, so the option's Checked state has already changed; a change made with
        ' the keyboard does not raise this event.
        UpdateZoneObject()
    End Sub

    Private Sub optFillSolid_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles optFillSolid.MouseUp
        UpdateZoneObject()
    End Sub

    Private Sub cmbLithologies_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLithologies.SelectedIndexChanged
        'Only update zone object if a value is selected

        If Me.cmbLithologies.SelectedIndex >= 0 Then
            UpdateZoneObject()
            ' UpdateGui follows so the sample picture shows the newly chosen lithology.
            UpdateGui()
        Else
            Exit Sub
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'Hides form

        Me.Hide()

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Stores the zone object in the track again before the tracks are passed on for updating.
        Me.m_Track.Item("objZone") = Me.m_ZoneObject
        m_Updater.UpdateTracks(m_AllTracks)
        Me.Hide()
    End Sub


    Private Sub chkPlotZones_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkPlotZones.MouseUp

        ' Like the option buttons, the plot flag is stored only on a mouse click.
        UpdateZoneObject()

    End Sub
End Class
