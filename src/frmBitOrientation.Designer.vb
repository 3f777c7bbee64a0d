<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBitOrientation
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkVerbose = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtDegrees = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.optHS = New System.Windows.Forms.RadioButton
        Me.OptRight = New System.Windows.Forms.RadioButton
        Me.optLeft = New System.Windows.Forms.RadioButton
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.btnTest = New System.Windows.Forms.Button
        Me.lblSampleOrientation = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkVerbose)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtDegrees)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(110, 90)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Degrees"
        '
        'chkVerbose
        '
        Me.chkVerbose.AutoSize = True
        Me.chkVerbose.Location = New System.Drawing.Point(30, 70)
        Me.chkVerbose.Name = "chkVerbose"
        Me.chkVerbose.Size = New System.Drawing.Size(65, 17)
        Me.chkVerbose.TabIndex = 2
        Me.chkVerbose.Text = "Verbose"
        Me.chkVerbose.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(40, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(28, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "###"
        '
        'txtDegrees
        '
        Me.txtDegrees.Location = New System.Drawing.Point(20, 40)
        Me.txtDegrees.Name = "txtDegrees"
        Me.txtDegrees.Size = New System.Drawing.Size(70, 20)
        Me.txtDegrees.TabIndex = 0
        Me.txtDegrees.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optHS)
        Me.GroupBox2.Controls.Add(Me.OptRight)
        Me.GroupBox2.Controls.Add(Me.optLeft)
        Me.GroupBox2.Location = New System.Drawing.Point(130, 10)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(90, 90)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Modifiers"
        '
        'optHS
        '
        Me.optHS.AutoSize = True
        Me.optHS.Location = New System.Drawing.Point(20, 60)
        Me.optHS.Name = "optHS"
        Me.optHS.Size = New System.Drawing.Size(40, 17)
        Me.optHS.TabIndex = 2
        Me.optHS.Text = "HS"
        Me.optHS.UseVisualStyleBackColor = True
        '
        'OptRight
        '
        Me.OptRight.AutoSize = True
        Me.OptRight.Location = New System.Drawing.Point(20, 40)
        Me.OptRight.Name = "OptRight"
        Me.OptRight.Size = New System.Drawing.Size(33, 17)
        Me.OptRight.TabIndex = 1
        Me.OptRight.Text = "R"
        Me.OptRight.UseVisualStyleBackColor = True
        '
        'optLeft
        '
        Me.optLeft.AutoSize = True
        Me.optLeft.Checked = True
        Me.optLeft.Location = New System.Drawing.Point(20, 20)
        Me.optLeft.Name = "optLeft"
        Me.optLeft.Size = New System.Drawing.Size(38, 17)
        Me.optLeft.TabIndex = 0
        Me.optLeft.TabStop = True
        Me.optLeft.Text = "LS"
        Me.optLeft.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btnTest)
        Me.GroupBox3.Controls.Add(Me.lblSampleOrientation)
        Me.GroupBox3.Location = New System.Drawing.Point(10, 110)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(210, 50)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Sample"
        '
        'btnTest
        '
        Me.btnTest.Location = New System.Drawing.Point(180, 20)
        Me.btnTest.Name = "btnTest"
        Me.btnTest.Size = New System.Drawing.Size(20, 20)
        Me.btnTest.TabIndex = 1
        Me.btnTest.Text = "T"
        Me.btnTest.UseVisualStyleBackColor = True
        Me.btnTest.Visible = False
        '
        'lblSampleOrientation
        '
        Me.lblSampleOrientation.Location = New System.Drawing.Point(50, 20)
        Me.lblSampleOrientation.Name = "lblSampleOrientation"
        Me.lblSampleOrientation.Size = New System.Drawing.Size(120, 20)
        Me.lblSampleOrientation.TabIndex = 0
        Me.lblSampleOrientation.Text = "###"
        Me.lblSampleOrientation.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(20, 170)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 40)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(120, 170)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 40)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmBitOrientation
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(230, 220)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBitOrientation"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Enter bit orientation"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkVerbose As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDegrees As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optHS As System.Windows.Forms.RadioButton
    Friend WithEvents OptRight As System.Windows.Forms.RadioButton
    Friend WithEvents optLeft As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblSampleOrientation As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnTest As System.Windows.Forms.Button
End Class
