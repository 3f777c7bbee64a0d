<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGetTemplate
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
        Me.txtTemplate = New System.Windows.Forms.TextBox
        Me.btnTemplate = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtStartDepth = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtEndDepth = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtStepSize = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmbScales = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmbUnits = New System.Windows.Forms.ComboBox
        Me.cmbSubUnit = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtProjectFile = New System.Windows.Forms.TextBox
        Me.btnProjectFile = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.dlgTemplate = New System.Windows.Forms.OpenFileDialog
        Me.dlgProjectFile = New System.Windows.Forms.SaveFileDialog
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Template"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTemplate
        '
        Me.txtTemplate.Location = New System.Drawing.Point(110, 10)
        Me.txtTemplate.Name = "txtTemplate"
        Me.txtTemplate.Size = New System.Drawing.Size(230, 20)
        Me.txtTemplate.TabIndex = 1
        '
        'btnTemplate
        '
        Me.btnTemplate.Location = New System.Drawing.Point(350, 8)
        Me.btnTemplate.Name = "btnTemplate"
        Me.btnTemplate.Size = New System.Drawing.Size(30, 24)
        Me.btnTemplate.TabIndex = 2
        Me.btnTemplate.Text = "..."
        Me.btnTemplate.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(10, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 20)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Start Depth"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtStartDepth
        '
        Me.txtStartDepth.Location = New System.Drawing.Point(110, 40)
        Me.txtStartDepth.Name = "txtStartDepth"
        Me.txtStartDepth.Size = New System.Drawing.Size(90, 20)
        Me.txtStartDepth.TabIndex = 4
        Me.txtStartDepth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(10, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 20)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "End Depth"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtEndDepth
        '
        Me.txtEndDepth.Location = New System.Drawing.Point(110, 70)
        Me.txtEndDepth.Name = "txtEndDepth"
        Me.txtEndDepth.Size = New System.Drawing.Size(90, 20)
        Me.txtEndDepth.TabIndex = 6
        Me.txtEndDepth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(10, 100)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 20)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Step Size"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtStepSize
        '
        Me.txtStepSize.Location = New System.Drawing.Point(110, 100)
        Me.txtStepSize.Name = "txtStepSize"
        Me.txtStepSize.Size = New System.Drawing.Size(90, 20)
        Me.txtStepSize.TabIndex = 8
        Me.txtStepSize.Text = "1"
        Me.txtStepSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(10, 130)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 20)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Plot Scale"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbScales
        '
        Me.cmbScales.FormattingEnabled = True
        Me.cmbScales.Items.AddRange(New Object() {"1:48", "1:200", "1:240", "1:480", "1:500", "1:600", "1:1200", "1:2400"})
        Me.cmbScales.Location = New System.Drawing.Point(110, 130)
        Me.cmbScales.Name = "cmbScales"
        Me.cmbScales.Size = New System.Drawing.Size(90, 21)
        Me.cmbScales.TabIndex = 10
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(10, 160)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(90, 20)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Units"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbUnits
        '
        Me.cmbUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnits.FormattingEnabled = True
        Me.cmbUnits.Items.AddRange(New Object() {"meter", "feet"})
        Me.cmbUnits.Location = New System.Drawing.Point(110, 160)
        Me.cmbUnits.Name = "cmbUnits"
        Me.cmbUnits.Size = New System.Drawing.Size(90, 21)
        Me.cmbUnits.TabIndex = 12
        '
        'cmbSubUnit
        '
        Me.cmbSubUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSubUnit.FormattingEnabled = True
        Me.cmbSubUnit.Items.AddRange(New Object() {"mm", "inch"})
        Me.cmbSubUnit.Location = New System.Drawing.Point(210, 160)
        Me.cmbSubUnit.Name = "cmbSubUnit"
        Me.cmbSubUnit.Size = New System.Drawing.Size(70, 21)
        Me.cmbSubUnit.TabIndex = 13
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(10, 190)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(90, 20)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "New Well File"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtProjectFile
        '
        Me.txtProjectFile.Location = New System.Drawing.Point(110, 190)
        Me.txtProjectFile.Name = "txtProjectFile"
        Me.txtProjectFile.Size = New System.Drawing.Size(230, 20)
        Me.txtProjectFile.TabIndex = 15
        '
        'btnProjectFile
        '
        Me.btnProjectFile.Location = New System.Drawing.Point(350, 188)
        Me.btnProjectFile.Name = "btnProjectFile"
        Me.btnProjectFile.Size = New System.Drawing.Size(30, 24)
        Me.btnProjectFile.TabIndex = 16
        Me.btnProjectFile.Text = "..."
        Me.btnProjectFile.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(110, 225)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 30)
        Me.btnOK.TabIndex = 17
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(200, 225)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 30)
        Me.btnCancel.TabIndex = 18
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'dlgTemplate
        '
        Me.dlgTemplate.Filter = "Templates (*.htgp)|*.htgp;*.HTGP"
        '
        'dlgProjectFile
        '
        Me.dlgProjectFile.DefaultExt = "hbin"
        Me.dlgProjectFile.Filter = "Well (*.hbin)|*.hbin|Compressed well (*.hzip)|*.hzip|Encrypted well (*.henc)|*.henc"
        '
        'frmGetTemplate
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(390, 265)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnProjectFile)
        Me.Controls.Add(Me.txtProjectFile)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cmbSubUnit)
        Me.Controls.Add(Me.cmbUnits)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cmbScales)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtStepSize)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtEndDepth)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtStartDepth)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnTemplate)
        Me.Controls.Add(Me.txtTemplate)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGetTemplate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "New Well from Template"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTemplate As System.Windows.Forms.TextBox
    Friend WithEvents btnTemplate As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtStartDepth As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtEndDepth As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtStepSize As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbScales As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbUnits As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSubUnit As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtProjectFile As System.Windows.Forms.TextBox
    Friend WithEvents btnProjectFile As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents dlgTemplate As System.Windows.Forms.OpenFileDialog
    Friend WithEvents dlgProjectFile As System.Windows.Forms.SaveFileDialog
End Class
