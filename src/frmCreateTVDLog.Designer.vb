<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCreateTVDLog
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
        Me.lstAllNumericCurves = New System.Windows.Forms.ListBox()
        Me.btnCreateTVDLog = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lstAllNumericCurves)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(270, 200)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select the curve containing the TVD values"
        '
        'lstAllNumericCurves
        '
        Me.lstAllNumericCurves.FormattingEnabled = True
        Me.lstAllNumericCurves.Location = New System.Drawing.Point(20, 20)
        Me.lstAllNumericCurves.Name = "lstAllNumericCurves"
        Me.lstAllNumericCurves.Size = New System.Drawing.Size(230, 160)
        Me.lstAllNumericCurves.TabIndex = 0
        '
        'btnCreateTVDLog
        '
        Me.btnCreateTVDLog.Location = New System.Drawing.Point(40, 220)
        Me.btnCreateTVDLog.Name = "btnCreateTVDLog"
        Me.btnCreateTVDLog.Size = New System.Drawing.Size(100, 40)
        Me.btnCreateTVDLog.TabIndex = 1
        Me.btnCreateTVDLog.Text = "Create TVD Log"
        Me.btnCreateTVDLog.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(150, 220)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(100, 40)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel/Exit"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmCreateTVDLog
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(292, 266)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnCreateTVDLog)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCreateTVDLog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select the TVD Curve"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnCreateTVDLog As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lstAllNumericCurves As System.Windows.Forms.ListBox
End Class
