<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmXMLCrossReferences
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
        Me.lstDataMatch = New System.Windows.Forms.ListBox()
        Me.cmbMatchWith = New System.Windows.Forms.ComboBox()
        Me.btnMoveTo = New System.Windows.Forms.Button()
        Me.btnMoveFrom = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lstDataMatch
        '
        Me.lstDataMatch.FormattingEnabled = True
        Me.lstDataMatch.Location = New System.Drawing.Point(16, 8)
        Me.lstDataMatch.Name = "lstDataMatch"
        Me.lstDataMatch.Size = New System.Drawing.Size(320, 173)
        Me.lstDataMatch.Sorted = True
        Me.lstDataMatch.TabIndex = 0
        '
        'cmbMatchWith
        '
        Me.cmbMatchWith.FormattingEnabled = True
        Me.cmbMatchWith.Location = New System.Drawing.Point(424, 72)
        Me.cmbMatchWith.Name = "cmbMatchWith"
        Me.cmbMatchWith.Size = New System.Drawing.Size(128, 21)
        Me.cmbMatchWith.Sorted = True
        Me.cmbMatchWith.TabIndex = 1
        '
        'btnMoveTo
        '
        Me.btnMoveTo.Location = New System.Drawing.Point(352, 56)
        Me.btnMoveTo.Name = "btnMoveTo"
        Me.btnMoveTo.Size = New System.Drawing.Size(56, 24)
        Me.btnMoveTo.TabIndex = 2
        Me.btnMoveTo.Text = "<<"
        Me.btnMoveTo.UseVisualStyleBackColor = True
        '
        'btnMoveFrom
        '
        Me.btnMoveFrom.Location = New System.Drawing.Point(352, 88)
        Me.btnMoveFrom.Name = "btnMoveFrom"
        Me.btnMoveFrom.Size = New System.Drawing.Size(56, 24)
        Me.btnMoveFrom.TabIndex = 3
        Me.btnMoveFrom.Text = ">>"
        Me.btnMoveFrom.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(80, 200)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(104, 40)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(200, 200)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(104, 40)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(352, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 24)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Move"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(424, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(128, 24)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Select one"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmXMLCrossReferences
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(564, 268)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnMoveFrom)
        Me.Controls.Add(Me.btnMoveTo)
        Me.Controls.Add(Me.cmbMatchWith)
        Me.Controls.Add(Me.lstDataMatch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmXMLCrossReferences"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Match Data"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lstDataMatch As System.Windows.Forms.ListBox
    Friend WithEvents cmbMatchWith As System.Windows.Forms.ComboBox
    Friend WithEvents btnMoveTo As System.Windows.Forms.Button
    Friend WithEvents btnMoveFrom As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
