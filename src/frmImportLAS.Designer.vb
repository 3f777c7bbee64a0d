<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportLAS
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
        Me.txtVariablePreview = New System.Windows.Forms.TextBox
        Me.lstGPVariables = New System.Windows.Forms.ListBox
        Me.lstLASVariables = New System.Windows.Forms.ListBox
        Me.btnSelectFile = New System.Windows.Forms.Button
        Me.btnImport = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.prgLAS = New System.Windows.Forms.ProgressBar
        Me.dlgOpenLAS = New System.Windows.Forms.OpenFileDialog
        Me.SuspendLayout()
        '
        'txtVariablePreview
        '
        Me.txtVariablePreview.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVariablePreview.Location = New System.Drawing.Point(10, 10)
        Me.txtVariablePreview.Multiline = True
        Me.txtVariablePreview.Name = "txtVariablePreview"
        Me.txtVariablePreview.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtVariablePreview.Size = New System.Drawing.Size(450, 180)
        Me.txtVariablePreview.TabIndex = 0
        Me.txtVariablePreview.WordWrap = False
        '
        'lstGPVariables
        '
        Me.lstGPVariables.AllowDrop = True
        Me.lstGPVariables.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstGPVariables.FormattingEnabled = True
        Me.lstGPVariables.ItemHeight = 16
        Me.lstGPVariables.Location = New System.Drawing.Point(10, 200)
        Me.lstGPVariables.Name = "lstGPVariables"
        Me.lstGPVariables.Size = New System.Drawing.Size(160, 148)
        Me.lstGPVariables.TabIndex = 1
        '
        'lstLASVariables
        '
        Me.lstLASVariables.AllowDrop = True
        Me.lstLASVariables.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstLASVariables.FormattingEnabled = True
        Me.lstLASVariables.HorizontalScrollbar = True
        Me.lstLASVariables.ItemHeight = 16
        Me.lstLASVariables.Location = New System.Drawing.Point(180, 200)
        Me.lstLASVariables.Name = "lstLASVariables"
        Me.lstLASVariables.Size = New System.Drawing.Size(200, 148)
        Me.lstLASVariables.TabIndex = 2
        '
        'btnSelectFile
        '
        Me.btnSelectFile.Location = New System.Drawing.Point(390, 200)
        Me.btnSelectFile.Name = "btnSelectFile"
        Me.btnSelectFile.Size = New System.Drawing.Size(70, 40)
        Me.btnSelectFile.TabIndex = 3
        Me.btnSelectFile.Text = "Select File"
        Me.btnSelectFile.UseVisualStyleBackColor = True
        '
        'btnImport
        '
        Me.btnImport.Location = New System.Drawing.Point(390, 250)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(70, 40)
        Me.btnImport.TabIndex = 4
        Me.btnImport.Text = "Import"
        Me.btnImport.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(390, 300)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(70, 40)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'prgLAS
        '
        Me.prgLAS.Location = New System.Drawing.Point(10, 360)
        Me.prgLAS.Name = "prgLAS"
        Me.prgLAS.Size = New System.Drawing.Size(450, 20)
        Me.prgLAS.TabIndex = 6
        '
        'dlgOpenLAS
        '
        Me.dlgOpenLAS.Filter = "LAS files|*.LAS"
        '
        'frmImportLAS
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(478, 395)
        Me.ControlBox = False
        Me.Controls.Add(Me.prgLAS)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnImport)
        Me.Controls.Add(Me.btnSelectFile)
        Me.Controls.Add(Me.lstLASVariables)
        Me.Controls.Add(Me.lstGPVariables)
        Me.Controls.Add(Me.txtVariablePreview)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmImportLAS"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Import LAS"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtVariablePreview As System.Windows.Forms.TextBox
    Friend WithEvents lstGPVariables As System.Windows.Forms.ListBox
    Friend WithEvents lstLASVariables As System.Windows.Forms.ListBox
    Friend WithEvents btnSelectFile As System.Windows.Forms.Button
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents prgLAS As System.Windows.Forms.ProgressBar
    Friend WithEvents dlgOpenLAS As System.Windows.Forms.OpenFileDialog
End Class
