''' <summary>
''' A dialog for editing a track item's name, width and drawing type. Assigning EditNode takes the
''' track item from the tree node's Tag, and assigning the item fills the controls through
''' UpdateScreen. On OK, UpdateTrackItem reads the controls, builds a new drawing object, writes the
''' values back to the item and renames the tree node. A node should be assigned before OK is
''' pressed, because the rename goes through m_TreeNode.
''' </summary>
Public Class frmTrackProperties

    Private m_TrackItem As clsTrackItem
    Private m_TreeNode As TreeNode

    Public Property EditNode() As TreeNode
        Get
            Return m_TreeNode
        End Get
        Set(ByVal Value As TreeNode)
            m_TreeNode = Value
            ' If the Tag holds anything other than a clsTrackItem, the previous item and the
            ' screen are left as they were.
            If TypeOf m_TreeNode.Tag Is clsTrackItem Then
                Me.EditThisTrackItem = CType(m_TreeNode.Tag, clsTrackItem)
            End If
        End Set
    End Property

    Public Property EditThisTrackItem() As clsTrackItem
        Get
            Return m_TrackItem
        End Get
        Set(ByVal Value As clsTrackItem)
            m_TrackItem = Value
            ' Assigning an item refreshes every control at once, so the form always shows the item
            ' it holds.
            UpdateScreen()
        End Set
    End Property

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            UpdateTrackItem()
        Catch ex As InvalidCastException
            MessageBox.Show("The track width must be a number.")
            Exit Sub
        End Try
        Me.Close()
    End Sub

    Private Sub UpdateScreen()
        Dim db_Width As Double
        Dim db_UnitWidth As Double
        Dim db_GuessedUnitWidth As Double
        Dim dwg As IDraw

        txtTrackname.Text = m_TrackItem.Item("TrackID")

        db_Width = m_TrackItem.Item("Width")
        ' The width is shown with two decimals, for example 0.5 shows as "0.50".
        txtTrackWidth.Text = Format(db_Width, "#0.00")

        db_UnitWidth = m_TrackItem.Item("UnitWidth")
        ' This recovers the number of log divisions from the ratio UpdateTrackItem stored. The
        ' 0.005 offsets rounding. For example, width 2.5 with 2 divisions stores a unit width of
        ' 1.25, and (2.5 + 0.005) / 1.25 = 2.004 selects index 2.
        db_GuessedUnitWidth = (db_Width + 0.005) / db_UnitWidth


        dwg = m_TrackItem.Grid()
        ' Known grid classes map to fixed combo indices first; any other grid falls through to the
        ' division ratio.
        If TypeOf dwg Is clsDrawLinear Then
            cmbTrackType.SelectedIndex = 0
        ElseIf TypeOf dwg Is clsDrawLitho Then
            cmbTrackType.SelectedIndex = 6
        ElseIf TypeOf dwg Is clsDrawTextColumn Then
            cmbTrackType.SelectedIndex = 8
        ElseIf TypeOf dwg Is clsDrawPercentPOR Then
            cmbTrackType.SelectedIndex = 9
        ElseIf TypeOf dwg Is clsDrawGrainSize Then
            cmbTrackType.SelectedIndex = 10
        ElseIf TypeOf dwg Is clsDrawRNDSRTSNDR Then
            cmbTrackType.SelectedIndex = 11
        ElseIf TypeOf dwg Is clsDrawDepthColumn Then
            cmbTrackType.SelectedIndex = 7
        ElseIf db_GuessedUnitWidth >= 1 And db_GuessedUnitWidth <= 1.5 Then
            cmbTrackType.SelectedIndex = 1
        ElseIf db_GuessedUnitWidth >= 2 And db_GuessedUnitWidth <= 2.5 Then
            cmbTrackType.SelectedIndex = 2
        ElseIf db_GuessedUnitWidth >= 3 And db_GuessedUnitWidth <= 3.5 Then
            cmbTrackType.SelectedIndex = 3
        ElseIf db_GuessedUnitWidth >= 4 And db_GuessedUnitWidth <= 4.5 Then
            cmbTrackType.SelectedIndex = 4
        ElseIf db_GuessedUnitWidth >= 5 And db_GuessedUnitWidth <= 5.5 Then
            cmbTrackType.SelectedIndex = 5
        End If

    End Sub


    Private Sub UpdateTrackItem()


        ' These values must match the combo item order that UpdateScreen selects.
        Const TRACK_TYPE_LINEAR As Integer = 0
        Const TRACK_TYPE_LOG_1 As Integer = 1
        Const TRACK_TYPE_LOG_2 As Integer = 2
        Const TRACK_TYPE_LOG_3 As Integer = 3
        Const TRACK_TYPE_LOG_4 As Integer = 4
        Const TRACK_TYPE_LOG_5 As Integer = 5
        Const TRACK_TYPE_LITHO As Integer = 6
        Const TRACK_TYPE_DEPTH As Integer = 7
        Const TRACK_TYPE_TEXT_COLUMN As Integer = 8

        Const TRACK_TYPE_PERCENT_POR As Integer = 9
        Const TRACK_TYPE_GRAIN_SIZE As Integer = 10
        Const TRACK_TYPE_SORT_ROUND_SNDR As Integer = 11
        Const DB_DEFAULT_UNIT_WIDTH As Double = 10.0#

        Dim db_UnitWidth As Double = 0   'each unit [major] division width, in inch
        Dim db_TrackWidth As Double = 0  'total track width, in inch
        Dim db_NumberDivs As Double = 0  'number of unit [major] divisions
        Dim dwg As IDraw 'drawing object to be inserted


        db_NumberDivs = 0
        db_TrackWidth = 0
        db_TrackWidth = CType(txtTrackWidth.Text, Double)


        ' Case Else also covers an index of -1, which happens when nothing is selected, and treats
        ' it as linear.
        Select Case cmbTrackType.SelectedIndex
            Case TRACK_TYPE_LINEAR
                db_NumberDivs = DB_DEFAULT_UNIT_WIDTH
                dwg = New clsDrawLinear
            Case TRACK_TYPE_LOG_1
                db_NumberDivs = 1
                dwg = New clsDrawLog
            Case TRACK_TYPE_LOG_2
                db_NumberDivs = 2
                dwg = New clsDrawLog
            Case TRACK_TYPE_LOG_3
                db_NumberDivs = 3
                dwg = New clsDrawLog
            Case TRACK_TYPE_LOG_4
                db_NumberDivs = 4
                dwg = New clsDrawLog
            Case TRACK_TYPE_LOG_5
                db_NumberDivs = 5
                dwg = New clsDrawLog
            Case TRACK_TYPE_LITHO
                db_NumberDivs = DB_DEFAULT_UNIT_WIDTH
                dwg = New clsDrawLitho
            Case TRACK_TYPE_DEPTH
                db_NumberDivs = DB_DEFAULT_UNIT_WIDTH
                dwg = New clsDrawDepthColumn
            Case TRACK_TYPE_TEXT_COLUMN
                db_NumberDivs = DB_DEFAULT_UNIT_WIDTH
                dwg = New clsDrawTextColumn
            Case TRACK_TYPE_PERCENT_POR
                db_NumberDivs = DB_DEFAULT_UNIT_WIDTH
                dwg = New clsDrawPercentPOR
            Case TRACK_TYPE_GRAIN_SIZE
                db_NumberDivs = DB_DEFAULT_UNIT_WIDTH
                dwg = New clsDrawGrainSize
            Case TRACK_TYPE_SORT_ROUND_SNDR
                db_NumberDivs = DB_DEFAULT_UNIT_WIDTH
                dwg = New clsDrawRNDSRTSNDR
            Case Else
                db_NumberDivs = DB_DEFAULT_UNIT_WIDTH
                dwg = New clsDrawLinear
        End Select

        ' For example, a 4-inch linear track gives 4 / 10 = 0.4 per division, and a 3-inch log
        ' track with 3 divisions gives 1.0.
        db_UnitWidth = db_TrackWidth / db_NumberDivs
        m_TrackItem.Item("UnitWidth") = db_UnitWidth

        m_TrackItem.Item("TrackID") = txtTrackname.Text
        m_TrackItem.Item("Width") = db_TrackWidth
        m_TrackItem.Grid() = dwg

        ' The tree node label follows the new TrackID.
        m_TreeNode.Text = m_TrackItem.Item("TrackID")
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closes without writing any of the edits back.
        Me.Close()
    End Sub
End Class
