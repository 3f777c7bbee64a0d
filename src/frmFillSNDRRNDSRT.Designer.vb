<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFillSNDRRNDSRT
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
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbRounding = New System.Windows.Forms.ComboBox
        Me.cmbSorting = New System.Windows.Forms.ComboBox
        Me.cmbSneider = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtStartDepth = New System.Windows.Forms.TextBox
        Me.txtEndDepth = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmbDepthInterval = New System.Windows.Forms.ComboBox
        Me.btnFill = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(40, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Rounding"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(40, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Sorting"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(24, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Sneider Index"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmbRounding
        '
        Me.cmbRounding.FormattingEnabled = True
        Me.cmbRounding.Items.AddRange(New Object() {"Empty", "R", "r", "A", "a"})
        Me.cmbRounding.Location = New System.Drawing.Point(104, 16)
        Me.cmbRounding.Name = "cmbRounding"
        Me.cmbRounding.Size = New System.Drawing.Size(104, 21)
        Me.cmbRounding.TabIndex = 0
        '
        'cmbSorting
        '
        Me.cmbSorting.FormattingEnabled = True
        Me.cmbSorting.Items.AddRange(New Object() {"Empty", "W", "M", "P"})
        Me.cmbSorting.Location = New System.Drawing.Point(104, 48)
        Me.cmbSorting.Name = "cmbSorting"
        Me.cmbSorting.Size = New System.Drawing.Size(104, 21)
        Me.cmbSorting.TabIndex = 1
        '
        'cmbSneider
        '
        Me.cmbSneider.FormattingEnabled = True
        Me.cmbSneider.Items.AddRange(New Object() {"Empty", "IA", "IB", "IC", "ID", "II", "III"})
        Me.cmbSneider.Location = New System.Drawing.Point(104, 80)
        Me.cmbSneider.Name = "cmbSneider"
        Me.cmbSneider.Size = New System.Drawing.Size(104, 21)
        Me.cmbSneider.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(80, 120)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(87, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Select Fill Range"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(32, 144)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 16)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Start Depth"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(32, 168)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 16)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "End Depth"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtStartDepth
        '
        Me.txtStartDepth.Location = New System.Drawing.Point(104, 144)
        Me.txtStartDepth.Name = "txtStartDepth"
        Me.txtStartDepth.Size = New System.Drawing.Size(104, 20)
        Me.txtStartDepth.TabIndex = 3
        Me.txtStartDepth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtEndDepth
        '
        Me.txtEndDepth.Location = New System.Drawing.Point(104, 168)
        Me.txtEndDepth.Name = "txtEndDepth"
        Me.txtEndDepth.Size = New System.Drawing.Size(104, 20)
        Me.txtEndDepth.TabIndex = 4
        Me.txtEndDepth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(24, 200)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 16)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Interval"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmbDepthInterval
        '
        Me.cmbDepthInterval.FormattingEnabled = True
        Me.cmbDepthInterval.Items.AddRange(New Object() {"Every Interval", "Every 2 Intervals", "Every 5 Intervals", "Every 10 Intervals"})
        Me.cmbDepthInterval.Location = New System.Drawing.Point(104, 200)
        Me.cmbDepthInterval.Name = "cmbDepthInterval"
        Me.cmbDepthInterval.Size = New System.Drawing.Size(104, 21)
        Me.cmbDepthInterval.TabIndex = 5
        '
        'btnFill
        '
        Me.btnFill.Location = New System.Drawing.Point(8, 240)
        Me.btnFill.Name = "btnFill"
        Me.btnFill.Size = New System.Drawing.Size(72, 32)
        Me.btnFill.TabIndex = 6
        Me.btnFill.Text = "Fill"
        Me.btnFill.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(88, 240)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 32)
        Me.btnExit.TabIndex = 7
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(168, 240)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 32)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmFillSNDRRNDSRT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(248, 281)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnFill)
        Me.Controls.Add(Me.cmbDepthInterval)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtEndDepth)
        Me.Controls.Add(Me.txtStartDepth)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmbSneider)
        Me.Controls.Add(Me.cmbSorting)
        Me.Controls.Add(Me.cmbRounding)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFillSNDRRNDSRT"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FillSNDRRNDSRT"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbRounding As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSorting As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSneider As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtStartDepth As System.Windows.Forms.TextBox
    Friend WithEvents txtEndDepth As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbDepthInterval As System.Windows.Forms.ComboBox
    Friend WithEvents btnFill As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
