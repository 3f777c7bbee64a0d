<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMoveData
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
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtAmountToMove = New System.Windows.Forms.TextBox()
        Me.txtEndDepth = New System.Windows.Forms.TextBox()
        Me.txtFromDepth = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkDataToMove = New System.Windows.Forms.CheckedListBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnMoveSelected = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtAmountToMove)
        Me.GroupBox1.Controls.Add(Me.txtEndDepth)
        Me.GroupBox1.Controls.Add(Me.txtFromDepth)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.chkDataToMove)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(280, 220)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Move selected data"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(190, 110)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 60)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Amount to move" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "-=up/+=down"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(190, 70)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 20)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "End Depth"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtAmountToMove
        '
        Me.txtAmountToMove.Location = New System.Drawing.Point(190, 170)
        Me.txtAmountToMove.Name = "txtAmountToMove"
        Me.txtAmountToMove.Size = New System.Drawing.Size(80, 20)
        Me.txtAmountToMove.TabIndex = 4
        Me.txtAmountToMove.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtEndDepth
        '
        Me.txtEndDepth.Location = New System.Drawing.Point(190, 90)
        Me.txtEndDepth.Name = "txtEndDepth"
        Me.txtEndDepth.Size = New System.Drawing.Size(80, 20)
        Me.txtEndDepth.TabIndex = 3
        Me.txtEndDepth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFromDepth
        '
        Me.txtFromDepth.Location = New System.Drawing.Point(190, 50)
        Me.txtFromDepth.Name = "txtFromDepth"
        Me.txtFromDepth.Size = New System.Drawing.Size(80, 20)
        Me.txtFromDepth.TabIndex = 2
        Me.txtFromDepth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(190, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 20)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "From Depth"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkDataToMove
        '
        Me.chkDataToMove.CheckOnClick = True
        Me.chkDataToMove.FormattingEnabled = True
        Me.chkDataToMove.Location = New System.Drawing.Point(10, 20)
        Me.chkDataToMove.Name = "chkDataToMove"
        Me.chkDataToMove.Size = New System.Drawing.Size(170, 184)
        Me.chkDataToMove.TabIndex = 0
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(10, 240)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 40)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(100, 240)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 40)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnMoveSelected
        '
        Me.btnMoveSelected.Location = New System.Drawing.Point(200, 240)
        Me.btnMoveSelected.Name = "btnMoveSelected"
        Me.btnMoveSelected.Size = New System.Drawing.Size(80, 40)
        Me.btnMoveSelected.TabIndex = 3
        Me.btnMoveSelected.Text = "Move Selected"
        Me.btnMoveSelected.UseVisualStyleBackColor = True
        '
        'frmMoveData
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(301, 296)
        Me.Controls.Add(Me.btnMoveSelected)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMoveData"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Move data up or down"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkDataToMove As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtAmountToMove As System.Windows.Forms.TextBox
    Friend WithEvents txtEndDepth As System.Windows.Forms.TextBox
    Friend WithEvents txtFromDepth As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnMoveSelected As System.Windows.Forms.Button
End Class
