''' <summary>
''' Top-level node tags are clsTrackItem and child node tags are clsDataCurve. Adds, deletes and
''' moves change both the tree and m_AllTracks and push a clsUndo onto collUndo.
''' </summary>
Public Class frmTreeView

    'The track item object is a generic name to hold track information and data curves
    'this routine populates the tree view for work flows it will be a good base too.

    Private Const TREEVIEW_TRACKNODE As String = "Top"
    Private Const TREEVIEW_DATANODE As String = "Node"

    Private LastParentNode As TreeNode
    Private LastChildNode As TreeNode
    Private NewParentNode As TreeNode
    Private NewChildNode As TreeNode
    Private collUndo As New Collection
    Private m_AllTracks As clsTrackObject
    ''' <summary>
    ''' These starting values fail the depth check in UpdateTrackNodes, because the maximum is not
    ''' above 0. Unless FindDepthLimits replaces them, the user is asked for a range.
    ''' </summary>
    Private m_MaxDepth As Double = -99999
    Private m_MinDepth As Double = 99999

    Private WithEvents MyUpdater As clsMessages
    ''' <summary>
    ''' When set, the next Update event is ignored once instead of rebuilding the tree and clearing
    ''' the undo history.
    ''' </summary>
    Private DoNoUpdate As Boolean = False

    ''' <summary>
    ''' Setting this rebuilds the tree at once, including the depth-range check, so the value must
    ''' not be Nothing.
    ''' </summary>
    Public WriteOnly Property AllTrackData() As clsTrackObject
        Set(ByVal value As clsTrackObject)
            m_AllTracks = value
            UpdateTrackNodes()
        End Set
    End Property

    ''' <summary>
    ''' Assigning this wires MyUpdater_Update through WithEvents. btnOK_Click calls UpdateTracks on
    ''' it, so it must be set before OK is pressed.
    ''' </summary>
    Public Property Updater() As clsMessages
        Get
            Return MyUpdater
        End Get
        Set(ByVal value As clsMessages)
            MyUpdater = value
        End Set
    End Property

    Private Sub UpdateTrackNodes()
        ' Adds/updates track nodes and the child nodes of a track node
        ' so the tree view reflects m_AllTracks.
        ' For drag and drop operations to work properly, don't update track
        ' nodes directly but rather use methods 

        Dim allTracksArray() As clsTrackItem
        Dim TreeViewSortIndex As Integer = 0
        Dim Tries As Integer = 0

        allTracksArray = m_AllTracks.AllTrackItems()

        m_AllTracks.FindDepthLimits(m_MinDepth, m_MaxDepth)
        ' The range is accepted only when the minimum is at least 0 and the maximum is above 0;
        ' the order of the two is not checked. After two rejected entries the method returns
        ' before TreeView1 is cleared, so the tree keeps its old nodes.
        Do
            If Not (m_MinDepth >= 0 And m_MaxDepth > 0) Then
                InputDepthRange(m_MinDepth, m_MaxDepth)
            End If
            If m_MinDepth >= 0 And m_MaxDepth > 0 Then
                Exit Do
            Else
                MsgBox("Invalid Depth range, please re-enter.")
                Tries = Tries + 1
                If Tries >= 2 Then Exit Sub
            End If
        Loop

        ' Sort allTracksArray in clsTrackItem order, set by sort of clsTrackBox
        Array.Sort(allTracksArray, New clsTrackItem)

        TreeView1.Nodes.Clear()

        ' AllTrackItems is read only up to its first Nothing entry. The array must therefore hold
        ' a Nothing after the last track, and any track sorted after a Nothing entry is not shown.
        While allTracksArray(TreeViewSortIndex) IsNot Nothing
            Dim thisNodeTrackItem As clsTrackItem = allTracksArray(TreeViewSortIndex)
            ' Add each track item, then add the child nodes
            Dim tvTrackNode As New TreeNode
            tvTrackNode.Text = thisNodeTrackItem("TrackID")
            tvTrackNode.Tag = thisNodeTrackItem
            UpdateDataCurveNodes(tvTrackNode, thisNodeTrackItem)
            TreeView1.Nodes.Add(tvTrackNode)
            TreeViewSortIndex = TreeViewSortIndex + 1
        End While
    End Sub

    Private Sub UpdateDataCurveNodes(ByVal StartNode As TreeNode, ByVal ThisTrackItem As clsTrackItem)
        ' Add sub nodes to the track, using data in thisNodeTrackItem in StartNode
        Dim DataCurveArray() As clsDataCurve
        Dim DataCurvIndex As Integer

        DataCurveArray = ThisTrackItem.GetAllDataCurves

        DataCurvIndex = 0

        Dim nd As TreeNode

        Do While (DataCurveArray(DataCurvIndex) IsNot Nothing)
            nd = New TreeNode
            nd.Text = DataCurveArray(DataCurvIndex).DataName
            nd.Tag = DataCurveArray(DataCurvIndex)
            DataCurvIndex = DataCurvIndex + 1
            StartNode.Nodes.Add(nd)
        Loop

    End Sub

    Private Sub TreeView1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
            Handles TreeView1.DragDrop

        'Find the drop item and the dragged item, then move the nodes and the data
        Dim intInsertIndex As Integer
        Dim strDropItem As String = ""
        Dim strDraggedItem As String = ""
        Dim UndoThis As clsUndo
        Dim dropNode As TreeNode
        Dim draggedNode As TreeNode
        Dim newTreeNode As TreeNode
        Dim dropPoint As Point
        Dim targetPoint As Point
        Dim targetindex As Integer

        ' ItemDrag passes the TreeNode itself to DoDragDrop, which stores it under its full type
        ' name, the format tested here.
        If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", False) Then

            Dim treeView As TreeView = CType(sender, TreeView)
            dropPoint = New Point(e.X, e.Y)
            ' e.X and e.Y are screen coordinates, while GetNodeAt needs client coordinates.
            targetPoint = treeView.PointToClient(dropPoint)
            'dropNode is the treenode dragged to
            dropNode = CType(sender, TreeView).GetNodeAt(targetPoint)
            If dropNode Is Nothing Then Exit Sub
            ' This is the index just after the drop node, taken before anything is removed.
            intInsertIndex = dropNode.Index + 1
            'draggedNode is the treenode being dragged
            draggedNode = CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)



            'We can drop on anything except a track can't be dropped onto a treenode
            strDropItem = TagObjectIdentifier(dropNode.Tag)
            strDraggedItem = TagObjectIdentifier(draggedNode.Tag)

            ' The clone is what ends up in the tree. The original node is removed afterwards and
            ' kept in the undo record so it can be put back.
            newTreeNode = CType(draggedNode.Clone(), TreeNode)

            If strDraggedItem <> TREEVIEW_TRACKNODE Then

                ' Only curves whose NullData is a Double can be dragged. Curves filled with object
                ' null data (depth, lithology, porosity, grain size and RNDSRTSNDR) stay where
                ' they are.
                If CanMove(draggedNode.Tag) = False Then Exit Sub

                UndoThis = New clsUndo
                UndoThis.PrevParentObject = draggedNode.Parent
                UndoThis.PrevChildObject = draggedNode
                UndoThis.ParentObject = dropNode
                UndoThis.ChildObject = newTreeNode
                UndoThis.Action = "MOVE"

                ' The record is added before the tree and the data change. MoveAnItem reads
                ' PrevParentObject and PrevChildObject to put the original node back.
                collUndo.Add(UndoThis)

                If strDropItem <> TREEVIEW_TRACKNODE Then
                    ' A node dragged from another TreeView becomes a child of the drop node, and
                    ' no track data is changed.
                    If dropNode.TreeView IsNot draggedNode.TreeView Then
                        ' Add between track items
                        dropNode.Nodes.Add(newTreeNode)
                        dropNode.Expand()
                        'Remove the dragged node when the drag operation is complete.
                        draggedNode.Remove()
                    Else
                        ' Must update the tag.ParentObject
                        MoveADataCurveBetweenTracks(newTreeNode.Tag, dropNode.Parent.Tag)
                        ' intInsertIndex is taken before the dragged node is removed, so within
                        ' one track the curve lands after the drop node. Example: for curves
                        ' A,B,C, dragging A onto B inserts at 2, giving A,B,A',C, and removing A
                        ' leaves B,A',C.
                        dropNode.Parent.Nodes.Insert(intInsertIndex, newTreeNode)
                        dropNode.Expand()
                        'Remove the dragged node when the drag operation is complete.
                        draggedNode.Remove()
                    End If

                ElseIf strDropItem = TREEVIEW_TRACKNODE Then
                    ' Insert into track item
                    MoveADataCurveBetweenTracks(newTreeNode.Tag, dropNode.Tag)
                    dropNode.Nodes.Insert(0, newTreeNode)
                    dropNode.Expand()
                    'Remove the dragged node when the drag operation is complete.
                    draggedNode.Remove()
                End If
            Else
                ' Dragged node is a track item
                If strDraggedItem = TREEVIEW_TRACKNODE And strDropItem = TREEVIEW_TRACKNODE Then
                    ' A track dropped on a track lands before it. Example: for tracks T0,T1,T2,
                    ' dragging T0 onto T2 inserts at 2, giving T0,T1,T0',T2, and removing T0
                    ' leaves T1,T0',T2. A track dropped on a data curve does nothing.
                    targetindex = dropNode.Index
                    If targetindex < 0 Then targetindex = 0

                    ' Track moves store only ParentObject and PrevParentObject. Undo therefore
                    ' takes the ChildObject-is-Nothing branch and the track path of MoveAnItem.
                    UndoThis = New clsUndo
                    UndoThis.PrevParentObject = draggedNode
                    UndoThis.ParentObject = newTreeNode
                    UndoThis.Action = "MOVE"
                    collUndo.Add(UndoThis)

                    TreeView1.Nodes.Insert(targetindex, newTreeNode)
                    draggedNode.Remove()

                    ' Track has moved, update L and W values of all the other tracks via all track data
                    ArrangeColumns()
                End If
            End If

        End If

    End Sub

    Private Sub TreeView1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TreeView1.DragEnter
        ' Every drag entering the tree is accepted as a move; DragDrop decides what it actually
        ' handles.
        e.Effect = DragDropEffects.Move
    End Sub

    Private Sub TreeView1_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles TreeView1.ItemDrag
        DoDragDrop(e.Item, DragDropEffects.Move)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        'Updating the AllTracks data must be done in a control wide fashion for 
        'complete redraw of the project

        'clear, calculate and recalculate l and w values
        ArrangeColumns()
        ' ArrangeColumns runs just above so the Left values sent out match the tree order.
        ' DoNoUpdate is set before UpdateTracks so that an Update event raised from it does not
        ' rebuild this tree.
        DoNoUpdate = True
        MyUpdater.UpdateTracks(m_AllTracks)
        ReInitMainGui()
        Form1.PictureBox1.Invalidate()
        Me.Close()
    End Sub

    Private Sub ReInitMainGui()
        ' Redraws the right form (Form1) with changes
        Form1.InitLogSideGui(m_AllTracks)
    End Sub

    ' End of drag / drop code
    'Add remove data curves and tracks with undo and redo collection

#Region "Frm Load, Arrange Columns and Gui stuff"


    Private Sub frmTreeView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitGui()
    End Sub

    Private Sub InitGui()

        TreeView1.ContextMenuStrip = Me.CntxMnuEditTreeview


    End Sub

#End Region

#Region "Undo Redo Delete"

    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click

        Dim ThisTrack As clsTrackItem
        Dim ThisData As clsDataCurve

        If TreeView1.SelectedNode IsNot Nothing Then
            Dim UndoThis As clsUndo
            UndoThis = New clsUndo

            ' A node with a parent is a data curve; a top-level node is a track.
            If TreeView1.SelectedNode.Parent IsNot Nothing Then
                ThisTrack = TreeView1.SelectedNode.Parent.Tag
                UndoThis.ParentObject = TreeView1.SelectedNode.Parent
                ThisData = TreeView1.SelectedNode.Tag
            Else
                ThisData = Nothing
                ThisTrack = TreeView1.SelectedNode.Tag
            End If

            UndoThis.ChildObject = TreeView1.SelectedNode
            UndoThis.Action = "DEL"
            ' The removed node is kept in the record so undo can reinsert it.
            collUndo.Add(UndoThis)

            If UndoThis.ParentObject IsNot Nothing Then
                ' A data curve has been deleted, then redraw will update the l and w values of the other data curve
                RemoveADataCurveFromATrack(ThisData, ThisTrack)
            Else
                ' A track has been deleted, then redraw will update the l and w values of the other tracks via all track data
                RemoveATrackFromTheProject(ThisTrack)
            End If


            TreeView1.SelectedNode.Remove()
        End If

    End Sub
#End Region

#Region "Observer Nodes"

    Private Sub btnAddTrack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddTrack.Click
        AddTrack()
    End Sub

    Private Sub AddTrack()
        ' add a new track to the end of the treeview and open the form so the user can edit the node.text and node.tag
        Dim newTrack As New TreeNode

        AddDummyTrack(newTrack)

        ' The new track is appended last, so ArrangeColumns places its Left after all other
        ' tracks.
        TreeView1.Nodes.Add(newTrack)

        Dim UndoThis As New clsUndo
        UndoThis.ParentObject = Nothing

        UndoThis.ChildObject = newTrack
        UndoThis.Action = "ADD"

        collUndo.Add(UndoThis)

        ' Track has been added, redraw updates the l and w values of all the tracks
        ArrangeColumns()

        ' Show runs the form's Load before EditNode is set. The form is hidden again because
        ' ShowDialog throws on a form that is already visible.
        frmTrackProperties.Show()
        frmTrackProperties.Visible = False
        frmTrackProperties.EditNode = newTrack
        frmTrackProperties.ShowDialog()
    End Sub

    Private Sub AddDummyTrack(ByVal ToNode As TreeNode)
        ' Used for the add track button to add a track
        Dim draw As IDraw
        Dim NewTrackItem As clsTrackItem
        draw = New clsDrawLinear
        NewTrackItem = New clsTrackItem(draw)
        NewTrackItem.Add("Width", 3)
        NewTrackItem.Add("Height", 3.0#)
        NewTrackItem.Add("UnitWidth", 0.3)
        NewTrackItem.Add("UnitHeight", 0.25)
        NewTrackItem.Add("TrackID", "Dummy Edit Me")
        ' The key comes from m_AllTracks, and the track is stored under it. Left is not set here;
        ' AddTrack's ArrangeColumns sets it.
        NewTrackItem.Add("TrackKey", m_AllTracks.GetNewTrackKey)
        NewTrackItem.StepSize = m_AllTracks.StepSize

        ToNode.Text = NewTrackItem("TrackID")
        ToNode.Tag = NewTrackItem
        m_AllTracks.Add(NewTrackItem("TrackKey"), NewTrackItem)
    End Sub

    Private Sub btnAddDataCurve_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddDataCurve.Click
        AddDataCurve()
    End Sub

    Private Sub AddDataCurve()
        Dim ThisNode As TreeNode

        'can't add a data node unless a treenode is selected on tree view
        'if the top most node is selected it will be a track tag so it will pass---
        If TreeView1.SelectedNode IsNot Nothing Then
            Dim strNodeType As String = TagObjectIdentifier(TreeView1.SelectedNode.Tag)
            Dim Skip As Boolean
            Dim UndoThis As clsUndo

            ' Data can only be added to a track
            If strNodeType = TREEVIEW_TRACKNODE Then
                Dim TrackNode As TreeNode
                TrackNode = TreeView1.SelectedNode
                ThisNode = New TreeNode
                ' Skip starts False and is set True only when the track takes no more curves. In
                ' that case no node and no undo record are added.
                InitDataCurve(ThisNode, TrackNode, Skip)

                If Skip Then Exit Sub

                TrackNode.Nodes.Add(ThisNode)
                ' One data curve has been added, then redraw will update the l and w values of the other data curves
                TrackNode.Expand()
                UndoThis = New clsUndo
                UndoThis.ParentObject = TreeView1.SelectedNode
                UndoThis.ChildObject = ThisNode
                UndoThis.Action = "ADD"
                collUndo.Add(UndoThis)
            End If
        End If

    End Sub

    Private Sub InitDataCurve(ByVal DataNode As TreeNode, ByVal TrackNode As TreeNode, ByRef Skip As Boolean)

        Dim ThisNodeTagTrackItem As clsTrackItem
        Dim DataCurveArray() As clsDataCurve
        Dim ThisDataCurve As clsDataCurve
        Dim ThisDataKey As String
        Dim ThisScale As clsScaleObject
        Dim thisAttributes As clsAttributes

        ThisNodeTagTrackItem = TrackNode.Tag
        ' added to create a new key
        ThisDataKey = ThisNodeTagTrackItem.GetNewDataKey
        ThisScale = New clsScaleObject
        thisAttributes = New clsAttributes
        ThisDataCurve = New clsDataCurve

        ' Text column tracks never get curves. Depth, porosity, grain size and RNDSRTSNDR tracks
        ' take a single typed curve, and only while they are empty. Lithology tracks take a
        ' lithology curve first and numeric curves after it. Other grids take numeric curves.
        If TypeOf ThisNodeTagTrackItem.Grid Is clsDrawTextColumn Then
            DataCurveArray = ThisNodeTagTrackItem.GetAllDataCurves
            Skip = True
            Exit Sub
        ElseIf TypeOf ThisNodeTagTrackItem.Grid Is clsDrawDepthColumn Then
            DataCurveArray = ThisNodeTagTrackItem.GetAllDataCurves
            ' DataCurveArray(0) being Nothing means the track has no curves yet.
            If DataCurveArray(0) Is Nothing Then
                ThisDataCurve.DataKey = ThisDataKey
                ThisDataCurve.DataName = "Depth Data"
                ThisDataCurve.Track = ThisNodeTagTrackItem
                ThisDataCurve.NullData = New clsDepthData
                ' Typed curves are filled at step 1.0 with an object null value; numeric curves
                ' are filled at step 0.1 with -999.25.
                ThisDataCurve.DataFill(m_MinDepth, m_MaxDepth, 1.0, New clsDepthData)
                Skip = False
            Else
                Skip = True
                Exit Sub
            End If
        ElseIf Not TypeOf ThisNodeTagTrackItem.Grid Is clsDrawLitho And _
                    Not TypeOf ThisNodeTagTrackItem.Grid Is clsDrawGrainSize And _
                    Not TypeOf ThisNodeTagTrackItem.Grid Is clsDrawPercentPOR And _
                    Not TypeOf ThisNodeTagTrackItem.Grid Is clsDrawRNDSRTSNDR Then
            ThisDataCurve.Scales = ThisScale
            ThisDataCurve.CurveAttributes = thisAttributes
            ThisDataCurve.Scaling = New clsCalcLinear
            ThisDataCurve.DataKey = ThisDataKey
            ThisDataCurve.DataName = "Edit me"
            ThisDataCurve.Track = ThisNodeTagTrackItem
            ThisDataCurve.NullData = -999.25
            ThisDataCurve.DataFill(m_MinDepth, m_MaxDepth, 0.1, -999.25)
            DataNode.Text = ThisDataCurve.DataName
            DataNode.Tag = ThisDataCurve
            ' After the tree node has been created, then add the object to track items data collection
            ThisNodeTagTrackItem(ThisDataCurve.DataKey) = ThisDataCurve

            ' This uses the same Show, hide, ShowDialog pattern as frmTrackProperties in AddTrack.
            frmCurveAttributes.Show()
            frmCurveAttributes.Visible = False
            frmCurveAttributes.DataCurve = DataNode.Tag

            frmCurveAttributes.ShowDialog()
        ElseIf TypeOf ThisNodeTagTrackItem.Grid Is clsDrawLitho Then
            DataCurveArray = ThisNodeTagTrackItem.GetAllDataCurves
            If DataCurveArray(0) Is Nothing Then
                ThisDataCurve.DataKey = ThisDataKey
                ThisDataCurve.DataName = "Lithology"
                ThisDataCurve.Track = ThisNodeTagTrackItem
                ThisDataCurve.NullData = New clsLithoData
                ThisDataCurve.DataFill(m_MinDepth, m_MaxDepth, 1.0, New clsLithoData)
                Skip = False
            Else
                ThisDataCurve.Scales = ThisScale
                ThisDataCurve.CurveAttributes = thisAttributes
                ThisDataCurve.Scaling = New clsCalcLinear
                ThisDataCurve.DataKey = ThisDataKey
                ThisDataCurve.DataName = "Edit me"
                ThisDataCurve.Track = ThisNodeTagTrackItem
                ThisDataCurve.NullData = -999.25
                ThisDataCurve.DataFill(m_MinDepth, m_MaxDepth, 0.1, -999.25)
                DataNode.Text = ThisDataCurve.DataName
                DataNode.Tag = ThisDataCurve
                ' After the tree node has been created, then add the object to track items data collection
                ThisNodeTagTrackItem(ThisDataCurve.DataKey) = ThisDataCurve
                frmCurveAttributes.Show()
                frmCurveAttributes.Visible = False
                frmCurveAttributes.DataCurve = DataNode.Tag
                frmCurveAttributes.ShowDialog()
                Skip = False
            End If
        ElseIf TypeOf ThisNodeTagTrackItem.Grid Is clsDrawPercentPOR Then
            DataCurveArray = ThisNodeTagTrackItem.GetAllDataCurves
            If DataCurveArray(0) Is Nothing Then
                ThisDataCurve.DataKey = ThisDataKey
                ThisDataCurve.DataName = "PercentPorosity"
                ThisDataCurve.Track = ThisNodeTagTrackItem
                ThisDataCurve.NullData = New clsPercentPorosityData
                ThisDataCurve.DataFill(m_MinDepth, m_MaxDepth, 1.0, New clsPercentPorosityData)
                Skip = False
            Else
                Skip = True
                Exit Sub
            End If
        ElseIf TypeOf ThisNodeTagTrackItem.Grid Is clsDrawGrainSize Then
            DataCurveArray = ThisNodeTagTrackItem.GetAllDataCurves
            If DataCurveArray(0) Is Nothing Then
                ThisDataCurve.DataKey = ThisDataKey
                ThisDataCurve.DataName = "GrainSize"
                ThisDataCurve.Track = ThisNodeTagTrackItem
                ThisDataCurve.NullData = New clsGrainSizeData
                ThisDataCurve.DataFill(m_MinDepth, m_MaxDepth, 1.0, New clsGrainSizeData)
                Skip = False
            Else
                Skip = True
                Exit Sub
            End If
        ElseIf TypeOf ThisNodeTagTrackItem.Grid Is clsDrawRNDSRTSNDR Then

            DataCurveArray = ThisNodeTagTrackItem.GetAllDataCurves
            If DataCurveArray(0) Is Nothing Then
                ThisDataCurve.DataKey = ThisDataKey
                ThisDataCurve.DataName = "RoundnessSortingSneider"
                ThisDataCurve.Track = ThisNodeTagTrackItem
                ThisDataCurve.NullData = New clsRNDSRTSNDRData
                ThisDataCurve.DataFill(m_MinDepth, m_MaxDepth, 1.0, New clsRNDSRTSNDRData)
                Skip = False
            Else
                Skip = True
                Exit Sub
            End If
        End If
        ' Every branch that doesn't exit reaches this point. Setting Text after the attributes
        ' dialog carries a name changed there over to the node.
        DataNode.Text = ThisDataCurve.DataName
        DataNode.Tag = ThisDataCurve
        ' After the tree node has been created, then add the object to track items data collection
        ThisNodeTagTrackItem.Item(ThisDataCurve.DataKey) = ThisDataCurve


    End Sub


    Private Sub UndoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UndoToolStripMenuItem.Click
        Dim strAction As String
        Dim LastChildObject As TreeNode
        Dim LastParentObject As TreeNode
        Dim UndoThis As clsUndo

        If collUndo.Count = 0 Then
            Exit Sub
        End If

        'The undo also handles drag and drop moves 
        UndoThis = collUndo.Item(collUndo.Count)
        LastParentObject = UndoThis.ParentObject
        LastChildObject = UndoThis.ChildObject
        strAction = UndoThis.Action

        ' An UPDATE restores a serialized copy, so the tree is rebuilt from new objects and the
        ' depth check runs again.
        If strAction = "UPDATE" Then
            m_AllTracks = UndoThis.AllTracks
            ' The rebuilt tree holds new nodes and objects, so older records no longer apply.
            collUndo.Clear()
            UpdateTrackNodes()
        Else
            ' A record with no ParentObject but a ChildObject is a whole-track record from
            ' AddTrack or from a track delete.
            If LastParentObject Is Nothing Then
                If LastChildObject IsNot Nothing Then
                    If strAction = "ADD" Then
                        'Remove an added track item        
                        RemoveATrackFromTheProject(LastChildObject.Tag)
                        LastChildObject.Remove()
                    ElseIf strAction = "DEL" Then
                        'Add a deleted track
                        AddATrackToTheProject(LastChildObject.Tag)
                        TreeView1.Nodes.Insert(LastChildObject.Index, LastChildObject)
                    End If
                End If
            Else	'Last Parent Object is not nothing
                ' Among the records this class creates, only track moves have a ParentObject and
                ' no ChildObject. The ADD and DEL paths here are never reached by them.
                If LastChildObject Is Nothing Then
                    If strAction = "ADD" Then
                        'Remove an added parent object
                        RemoveATrackFromTheProject(LastParentObject.Tag)
                        LastParentObject.Remove()
                    ElseIf strAction = "DEL" Then
                        'Add a deleted parent object
                        AddATrackToTheProject(LastParentObject.Tag)
                        TreeView1.Nodes.Insert(LastParentObject.Index, LastParentObject)
                    ElseIf strAction = "MOVE" Then
                        'Move it back to where we took it from
                        MoveAnItem(UndoThis)
                    End If
                Else	'LastChild is not nothing
                    If strAction = "ADD" Then
                        'Remove an added child object
                        ' A data curve has been removed, then redraw will update the l and w values of the remaining data curves
                        RemoveADataCurveFromATrack(LastChildObject.Tag, LastParentObject.Tag)
                        LastChildObject.Remove()
                    ElseIf strAction = "DEL" Then
                        ' Add a deleted child object
                        If TypeOf CType(LastChildObject.Tag, clsDataCurve).NullData Is Double Then
                            AddADataCurveToATrack(LastChildObject.Tag, LastParentObject.Tag)
                        End If
                        LastParentObject.Nodes.Insert(LastChildObject.Index, LastChildObject)
                    ElseIf strAction = "MOVE" Then
                        'Move it back to where we took it from
                        MoveAnItem(UndoThis)
                    End If
                End If
            End If

            ' Undo has been performed, then redraw will update the l and w values of the view
            ArrangeColumns()
            collUndo.Remove(collUndo.Count)
        End If
    End Sub

    Private Sub MoveAnItem(ByVal UndoThis As clsUndo)
        Dim UndoToParent As TreeNode
        Dim UndoToChild As TreeNode
        Dim UndoParentObject As TreeNode
        Dim UndoChildObject As TreeNode

        UndoParentObject = CType(UndoThis.ParentObject, TreeNode)
        UndoChildObject = CType(UndoThis.ChildObject, TreeNode)
        UndoToParent = CType(UndoThis.PrevParentObject, TreeNode)
        UndoToChild = CType(UndoThis.PrevChildObject, TreeNode)


        ' PrevChildObject is set only for data curve moves, so it decides between undoing a curve
        ' move and undoing a track move.
        If UndoToChild IsNot Nothing Then
            ' Moving a data curve within or between tracks

            ' Must update the tag.ParentObject
            MoveADataCurveBetweenTracks(UndoChildObject.Tag, UndoToParent.Tag)

            ' Move it back, the track this node was moved to won't get updated
            UndoToParent.Nodes.Insert(UndoToChild.Index, UndoToChild)

            ' Remove it from the dropped on track
            UndoChildObject.Remove()
        Else
            ' Moving a track
            TreeView1.Nodes.Insert(UndoToParent.Index, UndoToParent)
            UndoParentObject.Remove()
            ArrangeColumns()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' A string tag is returned as is, so a node tagged with the string "Top" also counts as a
    ''' track node. A node with no tag throws on ToString.
    ''' </summary>
    Private Function TagObjectIdentifier(ByVal arg As Object) As String

        If TypeOf arg Is clsTrackItem Then
            Return TREEVIEW_TRACKNODE
        ElseIf TypeOf arg Is clsDataCurve Then
            Return TREEVIEW_DATANODE
        Else
            Return arg.ToString
        End If

    End Function


#Region "treeview properties and editing"

#Region "Treeview properties"
    ''' <summary>
    ''' Each track's Left is 0.25 plus the widths of the track nodes above it, in tree order.
    ''' Example: widths 3, 2, 3 give Left 0.25, 3.25, 5.25. Non-track nodes are skipped, and tracks
    ''' in m_AllTracks that are not in the tree are not touched.
    ''' </summary>
    Private Sub ArrangeColumns()

        'Loops through the columns of the TreeView
        'resets the track positions and sizes in m_AllTracks
        Dim dblLeft As Double = 0.25
        Dim i As Integer
        Dim thisNodeTagTrackItem As clsTrackItem
        For i = 0 To TreeView1.Nodes.Count - 1
            If TypeOf TreeView1.Nodes(i).Tag Is clsTrackItem Then
                thisNodeTagTrackItem = CType(TreeView1.Nodes(i).Tag, clsTrackItem)
                thisNodeTagTrackItem.Item("Left") = dblLeft
                dblLeft = dblLeft + thisNodeTagTrackItem.Item("Width")
            End If
        Next i

    End Sub

    Private Sub PropertiesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PropertiesToolStripMenuItem.Click
        ' Edit the properties of a track item, not the data curves
        If TreeView1.SelectedNode IsNot Nothing Then
            'select node observer method
            SelectedProperties(TreeView1.SelectedNode)
            ' SelectedProperties does not place the columns itself, so this call updates Left
            ' after a track width is edited.
            ArrangeColumns()
        End If

    End Sub

    Private Sub SelectedProperties(ByVal Item As Object)
        ' Edit the properties of a track item, not the data curves
        Dim SelectedTreeViewNode As TreeNode = CType(Item, TreeNode)

        If TypeOf SelectedTreeViewNode.Tag Is clsDataCurve Then

            If TypeOf CType(SelectedTreeViewNode.Tag, clsDataCurve).NullData Is Double Then

                ' The snapshot is taken before the modal dialog so the whole edit can be undone.
                CompleteUpdate()

                frmCurveAttributes.Show()
                frmCurveAttributes.Visible = False
                frmCurveAttributes.DataCurve = SelectedTreeViewNode.Tag

                frmCurveAttributes.ShowDialog()
                SelectedTreeViewNode.Text = CType(SelectedTreeViewNode.Tag, clsDataCurve).DataName.Trim
            End If
        ElseIf TypeOf SelectedTreeViewNode.Tag Is clsTrackItem Then

            CompleteUpdate()

            frmTrackProperties.Show()
            frmTrackProperties.Visible = False
            frmTrackProperties.EditNode = SelectedTreeViewNode

            frmTrackProperties.ShowDialog()
            ' Track has been edited, then redraw updates the l and w values of the tracks
        End If


    End Sub

#End Region
#Region "TreeView Editing"
    Private Sub EditToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripMenuItem.Click
        If TreeView1.SelectedNode IsNot Nothing Then
            EditThisItem(TreeView1.SelectedNode)
        End If
    End Sub

    Private Sub EditThisItem(ByVal item As Object)
        ' Edit the data of a data curve or the properties of a track item
        Dim SelectedTreeViewNode As TreeNode = CType(item, TreeNode)


        If TypeOf SelectedTreeViewNode.Tag Is clsDataCurve Then
            If TypeOf CType(SelectedTreeViewNode.Tag, clsDataCurve).NullData Is Double Then
                CompleteUpdate()
                ' frmDataEntry is modeless. The snapshot is taken before it opens, and edits made
                ' in it later are not recorded separately.
                frmDataEntry.Show()
                frmDataEntry.EditThisDataCurve = CType(SelectedTreeViewNode.Tag, clsDataCurve)

            End If
        ElseIf TypeOf SelectedTreeViewNode.Tag Is clsTrackItem Then
            CompleteUpdate()
            frmTrackProperties.Show()
            frmTrackProperties.Visible = False
            frmTrackProperties.EditNode = SelectedTreeViewNode

            frmTrackProperties.ShowDialog()
            ' Track has been edited, then redraw updates the l and w values of the tracks
            ArrangeColumns()
        End If
    End Sub


#End Region

#End Region

#Region "Add / Remove Project Data Track and Curve"

    ''' <summary>
    ''' The track always gets a fresh key, so a restored track does not keep its former TrackKey.
    ''' </summary>
    Private Sub AddATrackToTheProject(ByVal item As clsTrackItem)
        Dim newKey As String

        newKey = m_AllTracks.GetNewTrackKey
        item("TrackKey") = newKey
        m_AllTracks.Add(newKey, item)

        ' Track has been added,redraw will update the l and w values of the tracks
        ArrangeColumns()
    End Sub


    Private Sub RemoveATrackFromTheProject(ByVal item As clsTrackItem)
        ' Removes a track from clsTrackObject
        m_AllTracks.Remove(item("TrackKey"))
        ' Track has been deleted,then redraw updates the l and w values of other Tracks
        ArrangeColumns()
    End Sub

    ''' <summary>
    ''' The restored curve gets a fresh key in the track, and its DataKey is updated to match.
    ''' </summary>
    Private Sub AddADataCurveToATrack(ByVal data As clsDataCurve, ByVal track As clsTrackItem)
        Dim DataKey As String
        DataKey = track.GetNewDataKey
        track.Add(DataKey, data)
        data.DataKey = DataKey

    End Sub

    Private Sub RemoveADataCurveFromATrack(ByVal data As clsDataCurve, ByVal Track As clsTrackItem)
        ' Only curves with Double NullData are removed from the track data. For other curves,
        ' deleting or undoing an add removes only the tree node.
        If TypeOf data.NullData Is Double Then
            Track.Remove(data.DataKey)
        End If
    End Sub

    Private Sub MoveADataCurveBetweenTracks(ByVal data As clsDataCurve, ByVal ToTrack As clsTrackItem)
        Dim FromTrack As clsTrackItem

        FromTrack = data.Track

        Dim FromTrackKey As String = FromTrack("TrackKey")
        Dim FromKey As String = data.DataKey
        Dim ToTrackKey As String = ToTrack("TrackKey")
        Dim ToKey As String = ToTrack.GetNewDataKey

        ' The curve is added to the target under a fresh key before it is removed from its old
        ' track by its old key. A move within one track therefore re-keys the curve rather than
        ' dropping it.
        ToTrack.Add(ToKey, data)
        FromTrack.Remove(data.DataKey)
        data.DataKey = ToKey
        data.Track = ToTrack

    End Sub

#End Region

#Region "Scale Selected Node"

    Private Sub ScalesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScalesToolStripMenuItem.Click
        If TreeView1.SelectedNode IsNot Nothing Then
            EditScales(TreeView1.SelectedNode)
        End If
    End Sub

    Private Sub EditScales(ByVal Node As TreeNode)
        If TypeOf Node.Tag Is clsDataCurve Then
            If TypeOf CType(Node.Tag, clsDataCurve).NullData Is Double Then
                CompleteUpdate()
                frmScales.Show()
                ' Using frmScales.DataCurve causes it to crash since data curve is textonly
                frmScales.CurveToEdit = CType(Node.Tag, clsDataCurve)
            End If
        End If
    End Sub

#End Region


    Private Function CanMove(ByVal MovedDataCurve As clsDataCurve) As Boolean
        If TypeOf MovedDataCurve.NullData Is Double Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' The form may already be closed while MyUpdater still raises events to it.
    ''' </summary>
    Private Sub MyUpdater_Update(ByVal Tracks As clsTrackObject) Handles MyUpdater.Update
        If Me.IsDisposed Then Exit Sub
        If DoNoUpdate Then
            DoNoUpdate = False
        Else
            ' New track data makes the undo records, which refer to the old nodes and objects,
            ' meaningless, so the history is cleared before the rebuild.
            m_AllTracks = Tracks
            ' uses m_AllTracks (don't set this from the outside)
            collUndo.Clear()

            UpdateTrackNodes()
        End If
    End Sub

    ''' <summary>
    ''' This is a deep copy by binary serialization, so every object reachable from the track object
    ''' must be serializable. Position is reset so Deserialize reads from the start of the stream.
    ''' </summary>
    Private Function CopyTrackObject(ByVal ThisTrackObject As clsTrackObject) As clsTrackObject
        Dim bFormatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
        Dim ms As New System.IO.MemoryStream

        bFormatter.Serialize(ms, ThisTrackObject)
        ms.Position = 0

        Dim NewTrackObject As clsTrackObject = bFormatter.Deserialize(ms)
        ms.Close()
        Return NewTrackObject
    End Function

    ''' <summary>
    ''' Snapshots all tracks before a dialog opens. Undoing the record restores the whole snapshot,
    ''' and a snapshot is taken even if the dialog changes nothing.
    ''' </summary>
    Private Sub CompleteUpdate()
        Dim NewUndoUpdate As New clsUndo
        NewUndoUpdate.Action = "UPDATE"
        NewUndoUpdate.AllTracks = CopyTrackObject(m_AllTracks)
        collUndo.Add(NewUndoUpdate)
    End Sub

    Private Sub DisplayMenuItems(ByVal Item As Object)
        ' Show / hide properties/this/scales/edit based on the item type
        Dim SelectedTreeViewNode As TreeNode = CType(Item, TreeNode)
        If collUndo.Count > 0 Then
            UndoToolStripMenuItem.Visible = True
        Else
            UndoToolStripMenuItem.Visible = False
        End If

        PropertiesToolStripMenuItem.Visible = False
        ScalesToolStripMenuItem.Visible = False
        EditToolStripMenuItem.Visible = False
        ' Curves with non-Double NullData offer only Delete and Undo. Tracks get Properties and
        ' Edit but not Scales.
        If TypeOf SelectedTreeViewNode.Tag Is clsDataCurve Then


            If TypeOf CType(SelectedTreeViewNode.Tag, clsDataCurve).NullData Is Double Then

                PropertiesToolStripMenuItem.Visible = True
                ScalesToolStripMenuItem.Visible = True
                EditToolStripMenuItem.Visible = True
            End If

        ElseIf TypeOf SelectedTreeViewNode.Tag Is clsTrackItem Then
            PropertiesToolStripMenuItem.Visible = True
            EditToolStripMenuItem.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Right-clicking does not change SelectedNode, so the menu is set up for the node already
    ''' selected, which is also the node the menu items act on.
    ''' </summary>
    Private Sub TreeView1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeView1.MouseDown
        If TreeView1.SelectedNode IsNot Nothing Then
            DisplayMenuItems(TreeView1.SelectedNode)
        End If
    End Sub

End Class
