''' <summary>
''' GUI to allow the user to choose a track
''' </summary>
Public Class frmSelectTrack

    ''' <summary>
    ''' Both buttons only hide this form, so SelectedTrack and PressedNext stay readable afterwards.
    ''' </summary>
    Private m_AllTracks As clsTrackObject
    Public ReadOnly Property SelectedTrack() As clsTrackItem
        Get
            Return m_SelectedTrack
        End Get
    End Property

    Private m_PressedNext As Boolean
    Private m_SelectedTrack As clsTrackItem

    ''' <summary>
    ''' Contains the track object containing all the tracks to select from
    ''' </summary>
    ''' <value>The track object</value>
    Public WriteOnly Property AllTracks() As clsTrackObject
        Set(ByVal Value As clsTrackObject)
            m_AllTracks = Value
            ' Assigning the tracks rebuilds the list immediately. Any earlier selection in the
            ' list is lost.
            InitGui()
        End Set
    End Property

    ''' <summary>
    ''' Contains the track updater object used inside this class
    ''' </summary>
    ''' <value>The clsUpdater object</value>
    Public Property Updater() As clsMessages
        Get
            Return MyUpdater
        End Get
        Set(ByVal Value As clsMessages)
            MyUpdater = Value
        End Set
    End Property

    ''' <summary>
    ''' Contains the boolean value of whether the user clicked ok successfully
    ''' </summary>
    Public ReadOnly Property PressedNext() As Boolean
        Get
            Return m_PressedNext
        End Get
    End Property

    ''' <summary>
    ''' Initializes the form with the values of the tracks
    ''' </summary>
    Private Sub InitGui()
        Dim CurItem As clsTrackItem     'temp item used in for loop
        Dim TrackItems() As clsTrackItem
        TrackItems = m_AllTracks.AllTrackItems
        lstAllTracks.Items.Clear()
        ' The list holds the clsTrackItem objects themselves and shows their Name, so SelectedItem
        ' can be cast straight back.
        lstAllTracks.DisplayMember = "Name"
        'fills track object in list box
        For Each CurItem In TrackItems
            ' Empty slots in AllTrackItems are skipped, as are tracks that cannot accept text.
            If CurItem IsNot Nothing Then
                If CurItem.CanAcceptText Then 'only shows text tracks that can be divided
                    lstAllTracks.Items.Add(CurItem)

                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' OK button was pressed
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        If (lstAllTracks.SelectedIndex > -1) Then
            m_SelectedTrack = CType(lstAllTracks.SelectedItem, clsTrackItem)
            m_PressedNext = True
            Me.Hide()
        Else
            MsgBox("Please select a track or press 'Cancel'")
        End If
    End Sub

    ''' <summary>
    ''' Cancel button was pressed
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_PressedNext = False
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Declared WithEvents so that assigning Updater connects MyUpdater_Update to that object's
    ''' Update event.
    ''' </summary>
    Private WithEvents MyUpdater As clsMessages

    ''' <summary>
    ''' A new track set from the updater replaces the current one and rebuilds the list, which
    ''' clears the user's selection.
    ''' </summary>
    Private Sub MyUpdater_Update(ByVal Tracks As clsTrackObject) Handles MyUpdater.Update
        m_AllTracks = Tracks
        InitGui()
    End Sub
End Class
