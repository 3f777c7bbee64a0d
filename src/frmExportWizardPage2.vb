' Shows the numeric data curves of a track object in a checklist and hands the checked ones back
' to the caller. Assigning AllTracks fills the list at once, and an attached updater's Update
' event refills it whenever new tracks arrive. The resolution combo sets the point spacing that
' PointsPerLine reports. Either button detaches the updater and hides the form, and only the one
' that copies the checked curves sets PressedNext to True.
#Region "Imports"
Imports System.Windows.Forms
#End Region


Public Class frmExportWizardPage2

#Region "Member Variables"
    Private m_SelectedCurves As clsDataCurve()
    Private m_PressedNext As Boolean
    Private m_AllTracks As clsTrackObject
    Private m_PointsPerLine As Integer
    Private WithEvents MyUpdater As clsMessages
#End Region

#Region "Properties"
    ''' <summary>
    ''' The getter writes 1 back into the field when it is still 0 or negative, so callers never see
    ''' a non-positive value.
    ''' </summary>
    ReadOnly Property PointsPerLine() As Integer
        Get
            If m_PointsPerLine <= 0 Then
                m_PointsPerLine = 1
            End If
            Return m_PointsPerLine
        End Get
    End Property

    ReadOnly Property PressedNext() As Boolean
        Get
            Return m_PressedNext
        End Get
    End Property

    ReadOnly Property SelectedCurves() As clsDataCurve()
        Get
            Return m_SelectedCurves
        End Get
    End Property

    WriteOnly Property AllTracks() As clsTrackObject
        Set(ByVal value As clsTrackObject)
            m_AllTracks = value
            ' The checklist is rebuilt as soon as the tracks are assigned, so this must be set
            ' before the form is shown.
            InitGui()
        End Set
    End Property

    Property Updater() As clsMessages
        Get
            Return MyUpdater
        End Get
        Set(ByVal value As clsMessages)
            MyUpdater = value
        End Set
    End Property

#End Region
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Clearing the WithEvents field unhooks the Update handler, so the hidden page stops
        ' rebuilding its list.
        MyUpdater = Nothing
        m_PressedNext = False
        Me.Hide()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim upperBound As Integer
        Dim i As Integer

        ' With nothing checked the form stays open and SelectedCurves keeps whatever it held
        ' before.
        If chkCurvesToExport.CheckedItems.Count = 0 Then
            m_PressedNext = False
            Exit Sub
        End If

        upperBound = chkCurvesToExport.CheckedItems.Count - 1
        ' Three checked items give upperBound 2 and a three-slot array filled in checked order.
        ReDim m_SelectedCurves(upperBound)

        For i = 0 To upperBound
            m_SelectedCurves(i) = chkCurvesToExport.CheckedItems(i)
        Next

        MyUpdater = Nothing
        m_PressedNext = True
        Me.Hide()

    End Sub

    Private Sub InitGui()
        Dim AllCurves As clsDataCurve()
        Dim i As Integer = 0
        AllCurves = m_AllTracks.AllDataCurves()
        chkCurvesToExport.Items.Clear()

        ' The items stay clsDataCurve objects and only DataName is displayed, which lets the Next
        ' handler store them straight into the curve array.
        chkCurvesToExport.DisplayMember = "DataName"
        ' The walk stops at the first Nothing entry, so the array needs one after its last curve.
        ' Non-numeric curves are skipped.
        Do Until AllCurves(i) Is Nothing
            If AllCurves(i).IsDataNumeric = True Then
                chkCurvesToExport.Items.Add(AllCurves(i))
            End If
            i = i + 1
        Loop

    End Sub


    Private Sub cmbResolution_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbResolution.SelectedIndexChanged
        ' Indexes 0 to 3 give 1, 2, 5 and 10 points. Any other index, including -1 when nothing is
        ' selected, gives 1.
        Select Case cmbResolution.SelectedIndex
            Case 0
                m_PointsPerLine = 1
            Case 1
                m_PointsPerLine = 2
            Case 2
                m_PointsPerLine = 5
            Case 3
                m_PointsPerLine = 10
            Case Else
                m_PointsPerLine = 1
        End Select
    End Sub

    Private Sub MyUpdater_Update(ByVal Tracks As clsTrackObject) Handles MyUpdater.Update
        m_AllTracks = Tracks
        ' Items are cleared and refilled, so earlier check marks are lost.
        InitGui()
    End Sub
End Class
