' Lets the user erase a depth range from chosen data curves of a track object. Setting EditTracks
' fills a checked list with the curves, and Erase validates the two depth boxes before calling
' EraseRange on each checked curve. OK passes the tracks to the updater and refreshes the main
' screen, while the updater's Update event reloads the list.
Imports System.Windows.Forms
Public Class frmDeleteRange

    Private m_AllTracks As clsTrackObject
    Private m_StartDepth As Double
    Private m_EndDepth As Double

    Private WithEvents MyUpdater As clsMessages

    ''' <summary>
    ''' True from OK until the next Update event, so that one event is skipped instead of rebuilding
    ''' the list.
    ''' </summary>
    Private m_DoNotUpdate As Boolean

    Public WriteOnly Property EditTracks() As clsTrackObject
        Set(ByVal value As clsTrackObject)
            m_AllTracks = value
            InitGui()
        End Set
    End Property

    Public Property Updater() As clsMessages
        Get
            Return MyUpdater
        End Get
        Set(ByVal value As clsMessages)
            MyUpdater = value
        End Set
    End Property


    ''' <summary>
    ''' Init gui by adding all tracks
    ''' 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitGui()
        Dim AllCurve() As clsDataCurve = m_AllTracks.AllDataCurves
        Dim nCount As Integer = 0
        Me.chkDataToRangeDelete.Items.Clear()

        chkDataToRangeDelete.DisplayMember = "DataName"

        ' Adds curves in array order and stops at the first Nothing entry, and DisplayMember makes
        ' each item show its DataName.
        While Not AllCurve(nCount) Is Nothing
            chkDataToRangeDelete.Items.Add(AllCurve(nCount))
            nCount += 1
        End While
    End Sub


    ''' <summary>
    ''' Closing of form
    ''' 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Clearing the WithEvents field also unhooks MyUpdater_Update, so this form stops reacting
        ' to updates.
        MyUpdater = Nothing
        Form1.UpdateScreen()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Accepting all input
    ''' 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Set before UpdateTracks so the handler below ignores the next Update event.
        m_DoNotUpdate = True
        Me.MyUpdater.UpdateTracks(m_AllTracks)
        Form1.UpdateScreen()
        MyUpdater = Nothing
        Me.Close()
    End Sub

    ''' <summary>
    ''' Delete a certain range
    ''' 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DeleteRange()
        Dim Track As clsDataCurve
        Dim NoValue As Double

        For Each Track In chkDataToRangeDelete.CheckedItems
            ' NoValue is never assigned, so zero is passed as the third argument.
            Track.EraseRange(m_StartDepth, m_EndDepth, NoValue)
        Next
    End Sub

    Private Sub GetEraseRange()
        If IsNumeric(txtStartDepth.Text) Then
            m_StartDepth = CDbl(txtStartDepth.Text)
        Else
            ' Non-numeric text gives a negative depth, so "abc" leads to the "Invalid starting
            ' depth" message.
            m_StartDepth = -999.25
        End If

        If IsNumeric(txtEndDepth.Text) Then
            m_EndDepth = CDbl(txtEndDepth.Text)
        Else
            m_EndDepth = -999.25
        End If
    End Sub

    Private Sub btnErase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnErase.Click
        GetEraseRange()
        ' Zero and negative depths are rejected, and the start is checked first. A start greater
        ' than the end is not checked.
        If m_StartDepth <= 0 Then
            MsgBox("Invalid starting depth")
        ElseIf m_EndDepth <= 0 Then
            MsgBox("Invalid end depth")
        Else
            Me.DeleteRange()
        End If
    End Sub

    ''' <summary>
    ''' Update
    ''' 
    ''' </summary>
    ''' <param name="Tracks"></param>
    ''' <remarks></remarks>
    Private Sub MyUpdater_Update(ByVal Tracks As clsTrackObject) Handles MyUpdater.Update

        ' A disposed form is skipped so InitGui never touches its controls.
        If Not Me.IsDisposed Then
            If Not m_DoNotUpdate Then
                m_AllTracks = Tracks
                InitGui()
            Else
                m_DoNotUpdate = False
            End If
        End If
    End Sub

End Class
