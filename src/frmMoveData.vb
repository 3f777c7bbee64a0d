''' <summary>
''' Lets the user check data curves from a track object and shift each checked curve's data by an
''' amount over a depth range. EditTracks stores the tracks and fills the check list, and the
''' Updater's Update event refills it when tracks change elsewhere. The move button reads and
''' validates the three text boxes, then calls MoveData on each checked curve and repaints the main
''' picture box. OK and Cancel both detach the updater and refresh the main screen before closing.
''' </summary>
Public Class frmMoveData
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
        chkDataToMove.Items.Clear()
        chkDataToMove.DisplayMember = "DataName"
        ' Stops at the first Nothing entry, so the curve array must hold a Nothing after its last
        ' curve or the loop runs past the end.
        While d(i) IsNot Nothing
            chkDataToMove.Items.Add(d(i))
            i += 1
        End While
    End Sub
    '*****************************************************************************
    '   assumes we have everything filled in and try it
    Private Sub MoveSelected()
        Dim i As Double
        'get screen vars
        Call GetDepthRange()
        'validate
        If m_StartDepth < 0 Then
            MsgBox("Invalid starting depth")
            Exit Sub
        End If
        If m_EndDepth < 0 Then
            MsgBox("Invalid end depth")
            Exit Sub
        End If
        ' A zero or non-numeric amount ends here without a message and moves nothing.
        If m_Amount = 0 Then
            Exit Sub
        End If
        'now move each var listed in the pick list
        For Each curve As clsDataCurve In chkDataToMove.CheckedItems
            curve.MoveData(m_StartDepth, m_EndDepth, i, m_Amount)
        Next
    End Sub

    '*****************************************************************************
    'convert from text to double and make sure we have something
    Private Sub GetDepthRange()
        If IsNumeric(txtFromDepth.Text) = True Then
            ' Implicit string-to-Double conversion, so "1500.5" becomes 1500.5.
            m_StartDepth = txtFromDepth.Text
        Else
            ' A negative marker makes non-numeric text fail the depth checks in MoveSelected.
            m_StartDepth = -999.25
        End If
        If IsNumeric(txtEndDepth.Text) = True Then
            m_EndDepth = txtEndDepth.Text
        Else
            m_EndDepth = -999.25
        End If
        If IsNumeric(txtAmountToMove.Text) = True Then
            m_Amount = txtAmountToMove.Text
        Else
            m_Amount = 0
        End If
    End Sub


    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Clearing the WithEvents field unhooks the Update handler so the closed form stops
        ' reacting to track changes.
        MyUpdater = Nothing
        Form1.UpdateScreen()
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        MyUpdater = Nothing
        Form1.UpdateScreen()
        Me.Close()
    End Sub

    Private Sub btnMoveSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveSelected.Click
        Call MoveSelected()
        ' Moved data only appears once the main picture box redraws.
        Form1.PictureBox1.Invalidate()
    End Sub
    Private Sub MyUpdater_Update(ByVal Tracks As WeltaLia.clsTrackObject) Handles MyUpdater.Update
        m_AllTracks = Tracks
        Call InitGui()
    End Sub

End Class
