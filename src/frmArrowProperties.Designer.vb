<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmArrowProperties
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
        Me.picArrowBuff = New System.Windows.Forms.PictureBox()
        Me.HScrollBar1 = New System.Windows.Forms.HScrollBar()
        Me.ChkFill = New System.Windows.Forms.CheckBox()
        Me.btnColor = New System.Windows.Forms.Button()
        Me.dlgSelectArrowColor = New System.Windows.Forms.ColorDialog()
        Me.LineThickness = New System.Windows.Forms.NumericUpDown()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        CType(Me.picArrowBuff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LineThickness, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picArrowBuff
        '
        Me.picArrowBuff.BackColor = System.Drawing.Color.White
        Me.picArrowBuff.Location = New System.Drawing.Point(40, 60)
        Me.picArrowBuff.Name = "picArrowBuff"
        Me.picArrowBuff.Size = New System.Drawing.Size(220, 60)
        Me.picArrowBuff.TabIndex = 0
        Me.picArrowBuff.TabStop = False
        '
        'HScrollBar1
        '
        Me.HScrollBar1.Location = New System.Drawing.Point(40, 30)
        Me.HScrollBar1.Maximum = 200
        Me.HScrollBar1.Name = "HScrollBar1"
        Me.HScrollBar1.Size = New System.Drawing.Size(220, 20)
        Me.HScrollBar1.TabIndex = 2
        '
        'ChkFill
        '
        Me.ChkFill.AutoSize = True
        Me.ChkFill.Location = New System.Drawing.Point(90, 130)
        Me.ChkFill.Name = "ChkFill"
        Me.ChkFill.Size = New System.Drawing.Size(38, 17)
        Me.ChkFill.TabIndex = 3
        Me.ChkFill.Text = "Fill"
        Me.ChkFill.UseVisualStyleBackColor = True
        '
        'btnColor
        '
        Me.btnColor.Location = New System.Drawing.Point(140, 130)
        Me.btnColor.Name = "btnColor"
        Me.btnColor.Size = New System.Drawing.Size(30, 30)
        Me.btnColor.TabIndex = 4
        Me.btnColor.UseVisualStyleBackColor = True
        '
        'LineThickness
        '
        Me.LineThickness.Location = New System.Drawing.Point(270, 80)
        Me.LineThickness.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.LineThickness.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.LineThickness.Name = "LineThickness"
        Me.LineThickness.Size = New System.Drawing.Size(20, 20)
        Me.LineThickness.TabIndex = 5
        Me.LineThickness.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(20, 180)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 40)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(200, 180)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 40)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(110, 180)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(80, 40)
        Me.btnDelete.TabIndex = 8
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'frmArrowProperties
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(310, 234)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.LineThickness)
        Me.Controls.Add(Me.btnColor)
        Me.Controls.Add(Me.ChkFill)
        Me.Controls.Add(Me.HScrollBar1)
        Me.Controls.Add(Me.picArrowBuff)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmArrowProperties"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Arrow Properties"
        CType(Me.picArrowBuff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LineThickness, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picArrowBuff As System.Windows.Forms.PictureBox
    Friend WithEvents HScrollBar1 As System.Windows.Forms.HScrollBar
    Friend WithEvents ChkFill As System.Windows.Forms.CheckBox
    Friend WithEvents btnColor As System.Windows.Forms.Button
    Friend WithEvents dlgSelectArrowColor As System.Windows.Forms.ColorDialog
    Friend WithEvents LineThickness As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
End Class
