<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInterpolateData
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkInterpolateData = New System.Windows.Forms.CheckedListBox()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnInterpolate = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkInterpolateData)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(210, 160)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Interpolate the selected curves"
        '
        'chkInterpolateData
        '
        Me.chkInterpolateData.CheckOnClick = True
        Me.chkInterpolateData.FormattingEnabled = True
        Me.chkInterpolateData.Location = New System.Drawing.Point(10, 20)
        Me.chkInterpolateData.Name = "chkInterpolateData"
        Me.chkInterpolateData.Size = New System.Drawing.Size(190, 124)
        Me.chkInterpolateData.TabIndex = 0
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(20, 180)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(90, 40)
        Me.btnExit.TabIndex = 1
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnInterpolate
        '
        Me.btnInterpolate.Location = New System.Drawing.Point(120, 180)
        Me.btnInterpolate.Name = "btnInterpolate"
        Me.btnInterpolate.Size = New System.Drawing.Size(90, 40)
        Me.btnInterpolate.TabIndex = 2
        Me.btnInterpolate.Text = "Interpolate"
        Me.btnInterpolate.UseVisualStyleBackColor = True
        '
        'frmInterpolateData
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(232, 235)
        Me.Controls.Add(Me.btnInterpolate)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInterpolateData"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Interpolate Data"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnInterpolate As System.Windows.Forms.Button
    Friend WithEvents chkInterpolateData As System.Windows.Forms.CheckedListBox
End Class
