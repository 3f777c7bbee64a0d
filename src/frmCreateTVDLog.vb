' Lists the numeric curves of a track set, lets the user pick one and builds a TVD log from it.
' Setting AllTracks fills the list. The create button runs CreateTVDLog, releases track text,
' refreshes the screen and pushes the tracks through Updater. Updater's Update event refills the
' list unless m_DoNotUpdate marks the event to skip. Setting Updater to Nothing before closing
' unhooks the handler.
Imports System.Windows.Forms

Public Class frmCreateTVDLog

    Private m_AllTracks As clsTrackObject
    Private m_AllCurves() As clsDataCurve
    Private m_TVDCurve As clsDataCurve
    Private WithEvents m_Updater As clsMessages
    ''' <summary>
    ''' When True, the next Update event is ignored once and the flag is reset.
    ''' </summary>
    Private m_DoNotUpdate As Boolean

    Public Property Updater() As clsMessages
        Get
            Return m_Updater
        End Get
        Set(ByVal value As clsMessages)
            m_Updater = value
        End Set
    End Property

    Public Property AllTracks() As clsTrackObject
        Get
            Return m_AllTracks
        End Get
        Set(ByVal value As clsTrackObject)

            m_AllTracks = value

            ' The curve array is read at once, so assigning Nothing throws here.
            m_AllCurves = m_AllTracks.AllDataCurves
            InitGui()

        End Set
    End Property

    Private Sub InitGui()
        lstAllNumericCurves.Items.Clear()

        ' Items stay clsDataCurve objects and show only their DataName, so the click handler can
        ' cast the selection back.
        lstAllNumericCurves.DisplayMember = "DataName"
        For Each curve In m_AllCurves
            If curve IsNot Nothing Then
                If curve.IsDataNumeric Then
                    lstAllNumericCurves.Items.Add(curve)
                End If
            End If
        Next
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnCancel.Click
        m_Updater = Nothing
        Me.Close()
    End Sub

    Private Sub btnCreateTVDLog_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnCreateTVDLog.Click

        If lstAllNumericCurves.SelectedItem IsNot Nothing Then
            m_TVDCurve = DirectCast(lstAllNumericCurves.SelectedItem, clsDataCurve)
            ' Every curve is passed along with the chosen one and the StepSize of the chosen
            ' curve's track.
            CreateTVDLog(m_AllCurves, m_TVDCurve, m_TVDCurve.Track.StepSize)

            ClearAllTextInTrack()

            Form1.UpdateScreen()
            ' Set before UpdateTracks so the Update handler skips the next event.
            m_DoNotUpdate = True
            m_Updater.UpdateTracks(m_AllTracks)
            m_Updater = Nothing
            Me.Close()
        End If

    End Sub
    Private Sub m_Updater_Update(ByVal Tracks As clsTrackObject) Handles m_Updater.Update

        ' A disposed form has no list left to refill.
        If Me.IsDisposed Then
            Return
        End If

        If m_DoNotUpdate Then
            m_DoNotUpdate = False
            Return
        End If

        Console.WriteLine("tvd update")
        m_AllTracks = Tracks
        m_AllCurves = m_AllTracks.AllDataCurves

        InitGui()
    End Sub

    Private Sub ClearAllTextInTrack()
        For Each td As clsTrackItem In AllTracks.AllTrackItems
            If td IsNot Nothing Then
                If td.CanAcceptText Then
                    ' Items that cannot accept text are never asked for "objText"; an item with no
                    ' text object is skipped.
                    Dim text As clsTextObject = td.Item("objText")
                    If text IsNot Nothing Then
                        text.ReleaseResources()
                    End If
                End If
            End If
        Next
    End Sub
End Class
