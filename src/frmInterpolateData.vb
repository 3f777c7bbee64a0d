Public Class frmInterpolateData
    Private m_AllTracks As clsTrackObject
    Private m_DoNotUpdate As Boolean
    Private m_StartDepth As Double
    Private m_EndDepth As Double
    Private m_Amount As Double
    Private WithEvents MyUpdater As clsMessages

    '*****************************************************************************
    '   call this to set the edit Tracks array and initialize the form
    WriteOnly Property EditTracks() As clsTrackObject
        Set(ByVal value As clsTrackObject)
            m_AllTracks = value
            ' Setting this fills the pick list, so it must be set before the form is shown.
            Call InitGui()
        End Set
    End Property
    '*****************************************************************************
    Property Updater() As clsMessages
        Get
            Return MyUpdater
        End Get
        Set(ByVal value As clsMessages)
            MyUpdater = value
        End Set
    End Property
    '*****************************************************************************
    'update the pick lists and initialize the form
    Private Sub InitGui()
        Dim d() As clsDataCurve = m_AllTracks.AllDataCurves
        Dim i As Integer = 0
        'fill in pick lists
        chkInterpolateData.Items.Clear()
        chkInterpolateData.DisplayMember = "DataName"
        ' The array is read up to its first Nothing entry; later entries are ignored.
        While d(i) IsNot Nothing
            ' Only numeric curves are offered for interpolation.
            If d(i).IsDataNumeric = True Then
                chkInterpolateData.Items.Add(d(i))
            End If
            i += 1
        End While
    End Sub
    '*****************************************************************************
    Private Sub MyUpdater_Update(ByVal Tracks As WeltaLia.clsTrackObject) Handles MyUpdater.Update
        ' The event can still arrive after the form is closed, when its controls are gone.
        If Me.IsDisposed Then
            Exit Sub
        End If
        ' Skips exactly one update, the one after this form's own broadcast, so InitGui does not
        ' clear the user's ticks.
        If m_DoNotUpdate Then
            m_DoNotUpdate = False
            Exit Sub
        End If
        Console.WriteLine("update interpolate")
        'we have new info, so re-init
        m_AllTracks = Tracks
        Call InitGui()
    End Sub
    '*****************************************************************************
    '   the user selected a bunch of vars to interpolate
    Private Sub InterpolateSelected()
        'now interpolate each var listed in the pick list
        For Each curve As clsDataCurve In chkInterpolateData.CheckedItems
            curve.Interpolate()
        Next
    End Sub

    '*****************************************************************************
    '   the user clicked the interpolate button
    Private Sub btnInterpolate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInterpolate.Click
        Call InterpolateSelected()
        ' Set just before broadcasting so the update that follows is ignored by this form.
        m_DoNotUpdate = True
        MyUpdater.UpdateTracks(m_AllTracks)
        Form1.UpdateCurvesOnly()
    End Sub

    '*****************************************************************************
    '   they clicked exit
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        ' Clearing the WithEvents field unhooks the Update handler, so the closed form stops
        ' receiving updates.
        MyUpdater = Nothing
        Me.Close()
    End Sub
    '*****************************************************************************
End Class
