<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFillPercentPorosity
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
        Me.txtStartDepth = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtEndDepth = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnFill = New System.Windows.Forms.Button
        Me.chk6 = New System.Windows.Forms.CheckBox
        Me.chk12 = New System.Windows.Forms.CheckBox
        Me.chk18 = New System.Windows.Forms.CheckBox
        Me.chk24 = New System.Windows.Forms.CheckBox
        Me.chkOver24 = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'txtStartDepth
        '
        Me.txtStartDepth.Location = New System.Drawing.Point(96, 160)
        Me.txtStartDepth.Name = "txtStartDepth"
        Me.txtStartDepth.Size = New System.Drawing.Size(80, 20)
        Me.txtStartDepth.TabIndex = 0
        Me.txtStartDepth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(24, 160)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 24)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Start Depth"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtEndDepth
        '
        Me.txtEndDepth.Location = New System.Drawing.Point(96, 184)
        Me.txtEndDepth.Name = "txtEndDepth"
        Me.txtEndDepth.Size = New System.Drawing.Size(80, 20)
        Me.txtEndDepth.TabIndex = 2
        Me.txtEndDepth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(24, 184)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "End Depth"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(152, 224)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(64, 32)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(80, 224)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(64, 32)
        Me.btnExit.TabIndex = 5
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnFill
        '
        Me.btnFill.Location = New System.Drawing.Point(8, 224)
        Me.btnFill.Name = "btnFill"
        Me.btnFill.Size = New System.Drawing.Size(64, 32)
        Me.btnFill.TabIndex = 6
        Me.btnFill.Text = "Fill"
        Me.btnFill.UseVisualStyleBackColor = True
        '
        'chk6
        '
        Me.chk6.AutoSize = True
        Me.chk6.Location = New System.Drawing.Point(96, 128)
        Me.chk6.Name = "chk6"
        Me.chk6.Size = New System.Drawing.Size(49, 17)
        Me.chk6.TabIndex = 7
        Me.chk6.Text = "0-6%"
        Me.chk6.UseVisualStyleBackColor = True
        '
        'chk12
        '
        Me.chk12.AutoSize = True
        Me.chk12.Location = New System.Drawing.Point(96, 112)
        Me.chk12.Name = "chk12"
        Me.chk12.Size = New System.Drawing.Size(55, 17)
        Me.chk12.TabIndex = 8
        Me.chk12.Text = "6-12%"
        Me.chk12.UseVisualStyleBackColor = True
        '
        'chk18
        '
        Me.chk18.AutoSize = True
        Me.chk18.Location = New System.Drawing.Point(96, 96)
        Me.chk18.Name = "chk18"
        Me.chk18.Size = New System.Drawing.Size(61, 17)
        Me.chk18.TabIndex = 9
        Me.chk18.Text = "12-18%"
        Me.chk18.UseVisualStyleBackColor = True
        '
        'chk24
        '
        Me.chk24.AutoSize = True
        Me.chk24.Location = New System.Drawing.Point(96, 80)
        Me.chk24.Name = "chk24"
        Me.chk24.Size = New System.Drawing.Size(61, 17)
        Me.chk24.TabIndex = 10
        Me.chk24.Text = "18-24%"
        Me.chk24.UseVisualStyleBackColor = True
        '
        'chkOver24
        '
        Me.chkOver24.AutoSize = True
        Me.chkOver24.Location = New System.Drawing.Point(96, 64)
        Me.chkOver24.Name = "chkOver24"
        Me.chkOver24.Size = New System.Drawing.Size(52, 17)
        Me.chkOver24.TabIndex = 11
        Me.chkOver24.Text = ">24%"
        Me.chkOver24.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(176, 32)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Select below the square you want to turn black"
        '
        'frmFillPercentPorosity
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(221, 270)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.chkOver24)
        Me.Controls.Add(Me.chk24)
        Me.Controls.Add(Me.chk18)
        Me.Controls.Add(Me.chk12)
        Me.Controls.Add(Me.chk6)
        Me.Controls.Add(Me.btnFill)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtEndDepth)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtStartDepth)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFillPercentPorosity"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Fill Percent Porosity"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtStartDepth As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtEndDepth As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnFill As System.Windows.Forms.Button
    Friend WithEvents chk6 As System.Windows.Forms.CheckBox
    Friend WithEvents chk12 As System.Windows.Forms.CheckBox
    Friend WithEvents chk18 As System.Windows.Forms.CheckBox
    Friend WithEvents chk24 As System.Windows.Forms.CheckBox
    Friend WithEvents chkOver24 As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
