<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTreeView
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node1")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node2")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node0", New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2})
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node4")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node5")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node3", New System.Windows.Forms.TreeNode() {TreeNode4, TreeNode5})
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.btnOK = New System.Windows.Forms.Button
        Me.CntxMnuEditTreeview = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.UndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PropertiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ScalesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.btnAddTrack = New System.Windows.Forms.Button
        Me.btnAddDataCurve = New System.Windows.Forms.Button
        Me.CntxMnuEditTreeview.SuspendLayout()
        Me.SuspendLayout()
        '
        'TreeView1
        '
        Me.TreeView1.AllowDrop = True
        Me.TreeView1.Location = New System.Drawing.Point(10, 10)
        Me.TreeView1.Name = "TreeView1"
        TreeNode1.Name = "Node1"
        TreeNode1.Tag = "node1"
        TreeNode1.Text = "Node1"
        TreeNode2.Name = "Node2"
        TreeNode2.Tag = "node2"
        TreeNode2.Text = "Node2"
        TreeNode3.Name = "Node0"
        TreeNode3.Tag = "Top"
        TreeNode3.Text = "Node0"
        TreeNode4.Name = "Node4"
        TreeNode4.Tag = "node4"
        TreeNode4.Text = "Node4"
        TreeNode5.Name = "Node5"
        TreeNode5.Tag = "node5"
        TreeNode5.Text = "Node5"
        TreeNode6.Name = "Node3"
        TreeNode6.Tag = "Top"
        TreeNode6.Text = "Node3"
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode3, TreeNode6})
        Me.TreeView1.Size = New System.Drawing.Size(210, 230)
        Me.TreeView1.TabIndex = 0
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(100, 250)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 40)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'CntxMnuEditTreeview
        '
        Me.CntxMnuEditTreeview.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UndoToolStripMenuItem, Me.PropertiesToolStripMenuItem, Me.ScalesToolStripMenuItem, Me.EditToolStripMenuItem, Me.DeleteToolStripMenuItem})
        Me.CntxMnuEditTreeview.Name = "CntxMnuEditTreeview"
        Me.CntxMnuEditTreeview.Size = New System.Drawing.Size(145, 114)
        '
        'UndoToolStripMenuItem
        '
        Me.UndoToolStripMenuItem.Name = "UndoToolStripMenuItem"
        Me.UndoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.UndoToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.UndoToolStripMenuItem.Text = "Undo"
        '
        'PropertiesToolStripMenuItem
        '
        Me.PropertiesToolStripMenuItem.Name = "PropertiesToolStripMenuItem"
        Me.PropertiesToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.PropertiesToolStripMenuItem.Text = "Properties"
        '
        'ScalesToolStripMenuItem
        '
        Me.ScalesToolStripMenuItem.Name = "ScalesToolStripMenuItem"
        Me.ScalesToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.ScalesToolStripMenuItem.Text = "Scales"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.EditToolStripMenuItem.Text = "Edit"
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        '
        'btnAddTrack
        '
        Me.btnAddTrack.Location = New System.Drawing.Point(230, 10)
        Me.btnAddTrack.Name = "btnAddTrack"
        Me.btnAddTrack.Size = New System.Drawing.Size(100, 40)
        Me.btnAddTrack.TabIndex = 3
        Me.btnAddTrack.Text = "Add Track"
        Me.btnAddTrack.UseVisualStyleBackColor = True
        '
        'btnAddDataCurve
        '
        Me.btnAddDataCurve.Location = New System.Drawing.Point(230, 60)
        Me.btnAddDataCurve.Name = "btnAddDataCurve"
        Me.btnAddDataCurve.Size = New System.Drawing.Size(100, 40)
        Me.btnAddDataCurve.TabIndex = 4
        Me.btnAddDataCurve.Text = "Add Data Curve"
        Me.btnAddDataCurve.UseVisualStyleBackColor = True
        '
        'frmTreeView
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(350, 307)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnAddDataCurve)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.btnAddTrack)
        Me.Name = "frmTreeView"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Log Layout"
        Me.CntxMnuEditTreeview.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents CntxMnuEditTreeview As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PropertiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnAddTrack As System.Windows.Forms.Button
    Friend WithEvents btnAddDataCurve As System.Windows.Forms.Button
    Friend WithEvents UndoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ScalesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
