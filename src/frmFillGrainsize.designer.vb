<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFillGrainsize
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkSilt = New System.Windows.Forms.CheckBox
        Me.chkVeryFine = New System.Windows.Forms.CheckBox
        Me.chkFine = New System.Windows.Forms.CheckBox
        Me.chkMedium = New System.Windows.Forms.CheckBox
        Me.chkCoarse = New System.Windows.Forms.CheckBox
        Me.chkVeryCoarse = New System.Windows.Forms.CheckBox
        Me.txtStartDepth = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtStopDepth = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnFill = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(40, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(176, 48)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Please click on the boxes you want to turn black"
        '
        'chkSilt
        '
        Me.chkSilt.AutoSize = True
        Me.chkSilt.Location = New System.Drawing.Point(88, 152)
        Me.chkSilt.Name = "chkSilt"
        Me.chkSilt.Size = New System.Drawing.Size(45, 17)
        Me.chkSilt.TabIndex = 1
        Me.chkSilt.Text = "Silty"
        Me.chkSilt.UseVisualStyleBackColor = True
        '
        'chkVeryFine
        '
        Me.chkVeryFine.AutoSize = True
        Me.chkVeryFine.Location = New System.Drawing.Point(88, 136)
        Me.chkVeryFine.Name = "chkVeryFine"
        Me.chkVeryFine.Size = New System.Drawing.Size(70, 17)
        Me.chkVeryFine.TabIndex = 2
        Me.chkVeryFine.Text = "Very Fine"
        Me.chkVeryFine.UseVisualStyleBackColor = True
        '
        'chkFine
        '
        Me.chkFine.AutoSize = True
        Me.chkFine.Location = New System.Drawing.Point(88, 120)
        Me.chkFine.Name = "chkFine"
        Me.chkFine.Size = New System.Drawing.Size(46, 17)
        Me.chkFine.TabIndex = 3
        Me.chkFine.Text = "Fine"
        Me.chkFine.UseVisualStyleBackColor = True
        '
        'chkMedium
        '
        Me.chkMedium.AutoSize = True
        Me.chkMedium.Location = New System.Drawing.Point(88, 104)
        Me.chkMedium.Name = "chkMedium"
        Me.chkMedium.Size = New System.Drawing.Size(63, 17)
        Me.chkMedium.TabIndex = 4
        Me.chkMedium.Text = "Medium"
        Me.chkMedium.UseVisualStyleBackColor = True
        '
        'chkCoarse
        '
        Me.chkCoarse.AutoSize = True
        Me.chkCoarse.Location = New System.Drawing.Point(88, 88)
        Me.chkCoarse.Name = "chkCoarse"
        Me.chkCoarse.Size = New System.Drawing.Size(59, 17)
        Me.chkCoarse.TabIndex = 5
        Me.chkCoarse.Text = "Coarse"
        Me.chkCoarse.UseVisualStyleBackColor = True
        '
        'chkVeryCoarse
        '
        Me.chkVeryCoarse.AutoSize = True
        Me.chkVeryCoarse.Location = New System.Drawing.Point(88, 72)
        Me.chkVeryCoarse.Name = "chkVeryCoarse"
        Me.chkVeryCoarse.Size = New System.Drawing.Size(83, 17)
        Me.chkVeryCoarse.TabIndex = 6
        Me.chkVeryCoarse.Text = "Very Coarse"
        Me.chkVeryCoarse.UseVisualStyleBackColor = True
        '
        'txtStartDepth
        '
        Me.txtStartDepth.Location = New System.Drawing.Point(88, 184)
        Me.txtStartDepth.Name = "txtStartDepth"
        Me.txtStartDepth.Size = New System.Drawing.Size(72, 20)
        Me.txtStartDepth.TabIndex = 7
        Me.txtStartDepth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(24, 184)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 16)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Start Depth"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtStopDepth
        '
        Me.txtStopDepth.Location = New System.Drawing.Point(88, 208)
        Me.txtStopDepth.Name = "txtStopDepth"
        Me.txtStopDepth.Size = New System.Drawing.Size(72, 20)
        Me.txtStopDepth.TabIndex = 9
        Me.txtStopDepth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(24, 208)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 16)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "End Depth"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnFill
        '
        Me.btnFill.Location = New System.Drawing.Point(8, 240)
        Me.btnFill.Name = "btnFill"
        Me.btnFill.Size = New System.Drawing.Size(72, 32)
        Me.btnFill.TabIndex = 11
        Me.btnFill.Text = "Fill"
        Me.btnFill.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(88, 240)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 32)
        Me.btnExit.TabIndex = 12
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(168, 240)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 32)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmFillGrainsize
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(249, 284)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnFill)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtStopDepth)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtStartDepth)
        Me.Controls.Add(Me.chkVeryCoarse)
        Me.Controls.Add(Me.chkCoarse)
        Me.Controls.Add(Me.chkMedium)
        Me.Controls.Add(Me.chkFine)
        Me.Controls.Add(Me.chkVeryFine)
        Me.Controls.Add(Me.chkSilt)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFillGrainsize"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Fill Grainsize"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkSilt As System.Windows.Forms.CheckBox
    Friend WithEvents chkVeryFine As System.Windows.Forms.CheckBox
    Friend WithEvents chkFine As System.Windows.Forms.CheckBox
    Friend WithEvents chkMedium As System.Windows.Forms.CheckBox
    Friend WithEvents chkCoarse As System.Windows.Forms.CheckBox
    Friend WithEvents chkVeryCoarse As System.Windows.Forms.CheckBox
    Friend WithEvents txtStartDepth As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtStopDepth As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnFill As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
