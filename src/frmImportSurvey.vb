''' <summary>
''' Lets the user pick a survey text file, a well file, a destination track and ten column numbers,
''' then passes them to ModImportASCII.ImportSurvey. The destination list is rebuilt from the track
''' object whenever AllTracks is set or the updater raises Update, and only items that accept text
''' are offered. Choosing a survey file reads the whole file into memory once, and the import button
''' reuses that text instead of reading the file again. AllTracks must be set, and a file read,
''' before an import can run.
''' </summary>
Public Class frmImportSurvey
#Region "Private Variables"
    Private m_AllTracks As clsTrackObject
    Private m_SurveyFileContent As String
    Private m_FileName, m_WellFile As String
#End Region
#Region "Public Variables"
    Public Property AllTracks() As clsTrackObject
        Get
            Return m_AllTracks
        End Get
        Set(ByVal Value As clsTrackObject)
            m_AllTracks = Value
            ' Setting the tracks rebuilds the destination list at once, so the list reflects the
            ' last object assigned.
            InitGui()
        End Set
    End Property
    ''' <updated>1/8/2009</updated>
    Private WithEvents MyUpdater As clsMessages
    Public Property Updater() As clsMessages
        Get
            Return (Me.MyUpdater)
        End Get
        Set(ByVal Value As clsMessages)
            Me.MyUpdater = Value
        End Set
    End Property
#End Region
#Region "Private Subs"
    ''' <summary>
    ''' Walks AllTrackItems from index 0, stops at the first Nothing entry, and adds only items
    ''' whose CanAcceptText is True. The list shows each item's Name property.
    ''' </summary>
    Private Sub InitGui()
        With Me.m_AllTracks
            Dim intCount As Integer = 0
            Dim allTL() As clsTrackItem = .AllTrackItems
            Me.lstDestinationTrack.Items.Clear()
            Me.lstDestinationTrack.DisplayMember = "Name"
            While allTL(intCount) IsNot Nothing
                If allTL(intCount).CanAcceptText = True Then
                    Me.lstDestinationTrack.Items.Add(allTL(intCount))
                End If
                intCount += 1
            End While
        End With
    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        My.Forms.Form1.UpdateScreen()
        ' Clearing the WithEvents field detaches MyUpdater_Update, so a later Update cannot
        ' refresh this closing form.
        Me.MyUpdater = Nothing
        Me.Close()
    End Sub

    Private Sub btnImport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnImport.Click
        Dim TheseColms(9) As Integer
        If Me.lstDestinationTrack.SelectedItems.Count = 0 Then
            MsgBox("Error: Please select a track to receive this data", MsgBoxStyle.Information)
            Exit Sub
        End If
        ' m_FileName is set to Nothing when the chosen file is missing or fails to read, so this
        ' check also blocks importing content that was never loaded.
        If Me.m_FileName Is Nothing OrElse Me.m_FileName.Trim = "" Then
            MsgBox("Error: Please select a file to import.", MsgBoxStyle.Information)
            Exit Sub
        End If
        Dim SelTrack As clsTrackItem = CType(Me.lstDestinationTrack.SelectedItem, clsTrackItem)

        ' mono takes the first number typed into a box for the box's own first text, not an edit,
        ' so each box is given its text again as typed.
        For Each Box As NumericUpDown In {MDCol, IncCol, AZICol, TVDCol, NorthCol, EastCol, VertCol, DogLegCol, BuildCol, TurnCol}
            Dim Typed As String = Box.Text
            Box.Text = ""
            Box.Text = Typed
        Next
        ' Slot positions are fixed by this order, from MDCol in slot 0 through TurnCol in slot 9,
        ' and the array is passed to ImportSurvey as a whole.
        TheseColms(0) = CInt(Me.MDCol.Value)
        TheseColms(1) = CInt(Me.IncCol.Value)
        TheseColms(2) = CInt(Me.AZICol.Value)
        TheseColms(3) = CInt(Me.TVDCol.Value)
        TheseColms(4) = CInt(Me.NorthCol.Value)
        TheseColms(5) = CInt(Me.EastCol.Value)
        TheseColms(6) = CInt(Me.VertCol.Value)
        TheseColms(7) = CInt(Me.DogLegCol.Value)
        TheseColms(8) = CInt(Me.BuildCol.Value)
        TheseColms(9) = CInt(Me.TurnCol.Value)
        ' Cancel is disabled while ImportSurvey runs, so the form cannot be closed through it
        ' mid-import. The delimiter string passed holds a space and a tab.
        Me.btnCancel.Enabled = False
        ModImportASCII.ImportSurvey(Me.m_AllTracks, SelTrack, TheseColms, Me.m_SurveyFileContent, " " & ControlChars.Tab, Me.prgSurvey, m_WellFile)
        Me.btnCancel.Enabled = True
    End Sub

    Private Sub btnSurveyFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSurveyFile.Click
        Dim res As DialogResult
        res = OpenSurvey.ShowDialog()
        If res = Windows.Forms.DialogResult.Cancel Then Exit Sub
        ' The button stays red unless the whole file is read, so green means m_SurveyFileContent
        ' holds the text.
        btnSurveyFile.ForeColor = Color.Red
        Me.m_FileName = OpenSurvey.FileName
        Me.m_SurveyFileContent = Nothing
        If My.Computer.FileSystem.FileExists(Me.m_FileName) Then
            Try
                Me.m_SurveyFileContent = My.Computer.FileSystem.ReadAllText(Me.m_FileName)
                btnSurveyFile.ForeColor = Color.Green
                ' A limit of 11 pieces puts the rest of the file into the last piece. A 500-line
                ' file gives pieces 0 to 10, intUpper becomes 9, and ten lines are previewed. A
                ' 3-line file has UBound 2, so all three lines are shown.
                Dim SArray() As String = Split(Me.m_SurveyFileContent, vbNewLine, 11)
                Dim intCount As Integer
                Dim intUpper As Integer = Math.Min(UBound(SArray), 9)
                txtSurveyFilePreview.Clear()
                While intCount <= intUpper
                    txtSurveyFilePreview.Text = txtSurveyFilePreview.Text & SArray(intCount) & vbNewLine
                    intCount += 1
                End While
            Catch exc As Exception
                btnSurveyFile.ForeColor = Color.Red
                Me.m_FileName = Nothing
                Me.m_SurveyFileContent = Nothing
                ' Both fields are cleared before the error is reported, so the import button
                ' refuses until another file is read.
                ErrorEvent(exc)
            End Try
        Else
            Me.m_FileName = Nothing
        End If

    End Sub

    Private Sub btnSelectWellFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelectWellFile.Click
        Dim res As DialogResult
        ' A path that does not exist is still stored and later passed to the import; only the red
        ' colour shows it.
        btnSelectWellFile.ForeColor = Color.Red
        res = dlgSelectWellFile.ShowDialog
        If res = Windows.Forms.DialogResult.Cancel Then Exit Sub
        Me.m_WellFile = dlgSelectWellFile.FileName
        If My.Computer.FileSystem.FileExists(Me.m_WellFile) Then
            btnSelectWellFile.ForeColor = Color.Green
        Else
            btnSelectWellFile.ForeColor = Color.Red
        End If
    End Sub

    Private Sub frmImportSurvey_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Releasing the updater here also covers closing the form by means other than Cancel.
        Me.MyUpdater = Nothing
    End Sub

    Private Sub MyUpdater_Update(ByVal Tracks As clsTrackObject) Handles MyUpdater.Update
        ' When the shared updater reports new tracks, the list is rebuilt against the new object.
        Me.m_AllTracks = Tracks
        Me.InitGui()
    End Sub
#End Region
End Class
