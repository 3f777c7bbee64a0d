<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZoneEntry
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
        Me.chkPlotZones = New System.Windows.Forms.CheckBox
        Me.btnSelectColor = New System.Windows.Forms.Button
        Me.optFillSolid = New System.Windows.Forms.RadioButton
        Me.cmbLithologies = New System.Windows.Forms.ComboBox
        Me.picSampleLitho = New System.Windows.Forms.PictureBox
        Me.optFillLitho = New System.Windows.Forms.RadioButton
        Me.dlgSelectColor = New System.Windows.Forms.ColorDialog
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lstAllZoneVariables = New System.Windows.Forms.ListBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtTVDEndBottom = New System.Windows.Forms.TextBox
        Me.txtTVDEndTop = New System.Windows.Forms.TextBox
        Me.txtTVDStartBottom = New System.Windows.Forms.TextBox
        Me.txtTVDStartTop = New System.Windows.Forms.TextBox
        Me.txtMDEnd = New System.Windows.Forms.TextBox
        Me.txtMDStart = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        CType(Me.picSampleLitho, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkPlotZones)
        Me.GroupBox1.Controls.Add(Me.btnSelectColor)
        Me.GroupBox1.Controls.Add(Me.optFillSolid)
        Me.GroupBox1.Controls.Add(Me.cmbLithologies)
        Me.GroupBox1.Controls.Add(Me.picSampleLitho)
        Me.GroupBox1.Controls.Add(Me.optFillLitho)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(400, 120)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Fill Type"
        '
        'chkPlotZones
        '
        Me.chkPlotZones.AutoSize = True
        Me.chkPlotZones.Location = New System.Drawing.Point(20, 90)
        Me.chkPlotZones.Name = "chkPlotZones"
        Me.chkPlotZones.Size = New System.Drawing.Size(77, 17)
        Me.chkPlotZones.TabIndex = 4
        Me.chkPlotZones.Text = "Plot Zones"
        Me.chkPlotZones.UseVisualStyleBackColor = True
        '
        'btnSelectColor
        '
        Me.btnSelectColor.Location = New System.Drawing.Point(100, 60)
        Me.btnSelectColor.Name = "btnSelectColor"
        Me.btnSelectColor.Size = New System.Drawing.Size(90, 20)
        Me.btnSelectColor.TabIndex = 3
        Me.btnSelectColor.Text = "Click me"
        Me.btnSelectColor.UseVisualStyleBackColor = True
        '
        'optFillSolid
        '
        Me.optFillSolid.AutoSize = True
        Me.optFillSolid.Location = New System.Drawing.Point(20, 60)
        Me.optFillSolid.Name = "optFillSolid"
        Me.optFillSolid.Size = New System.Drawing.Size(48, 17)
        Me.optFillSolid.TabIndex = 2
        Me.optFillSolid.TabStop = True
        Me.optFillSolid.Text = "Solid"
        Me.optFillSolid.UseVisualStyleBackColor = True
        '
        'cmbLithologies
        '
        Me.cmbLithologies.FormattingEnabled = True
        Me.cmbLithologies.Location = New System.Drawing.Point(200, 30)
        Me.cmbLithologies.Name = "cmbLithologies"
        Me.cmbLithologies.Size = New System.Drawing.Size(140, 21)
        Me.cmbLithologies.Sorted = True
        Me.cmbLithologies.TabIndex = 1
        '
        'picSampleLitho
        '
        Me.picSampleLitho.Location = New System.Drawing.Point(100, 30)
        Me.picSampleLitho.Name = "picSampleLitho"
        Me.picSampleLitho.Size = New System.Drawing.Size(90, 20)
        Me.picSampleLitho.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picSampleLitho.TabIndex = 1
        Me.picSampleLitho.TabStop = False
        '
        'optFillLitho
        '
        Me.optFillLitho.AutoSize = True
        Me.optFillLitho.Checked = True
        Me.optFillLitho.Location = New System.Drawing.Point(20, 30)
        Me.optFillLitho.Name = "optFillLitho"
        Me.optFillLitho.Size = New System.Drawing.Size(67, 17)
        Me.optFillLitho.TabIndex = 0
        Me.optFillLitho.TabStop = True
        Me.optFillLitho.Text = "Lithology"
        Me.optFillLitho.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lstAllZoneVariables)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.txtTVDEndBottom)
        Me.GroupBox2.Controls.Add(Me.txtTVDEndTop)
        Me.GroupBox2.Controls.Add(Me.txtTVDStartBottom)
        Me.GroupBox2.Controls.Add(Me.txtTVDStartTop)
        Me.GroupBox2.Controls.Add(Me.txtMDEnd)
        Me.GroupBox2.Controls.Add(Me.txtMDStart)
        Me.GroupBox2.Location = New System.Drawing.Point(10, 130)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(400, 220)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Zone parameters"
        '
        'lstAllZoneVariables
        '
        Me.lstAllZoneVariables.FormattingEnabled = True
        Me.lstAllZoneVariables.Location = New System.Drawing.Point(190, 20)
        Me.lstAllZoneVariables.Name = "lstAllZoneVariables"
        Me.lstAllZoneVariables.Size = New System.Drawing.Size(200, 186)
        Me.lstAllZoneVariables.TabIndex = 12
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(100, 160)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(87, 13)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "TVD End Bottom"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(100, 120)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(73, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "TVD End Top"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(100, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "TVD Start Bottom"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(100, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "TVD Start Top"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(30, 140)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "MD End"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(30, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "MD Start"
        '
        'txtTVDEndBottom
        '
        Me.txtTVDEndBottom.Location = New System.Drawing.Point(100, 180)
        Me.txtTVDEndBottom.Name = "txtTVDEndBottom"
        Me.txtTVDEndBottom.Size = New System.Drawing.Size(70, 20)
        Me.txtTVDEndBottom.TabIndex = 5
        Me.txtTVDEndBottom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTVDEndTop
        '
        Me.txtTVDEndTop.Location = New System.Drawing.Point(100, 140)
        Me.txtTVDEndTop.Name = "txtTVDEndTop"
        Me.txtTVDEndTop.Size = New System.Drawing.Size(70, 20)
        Me.txtTVDEndTop.TabIndex = 4
        Me.txtTVDEndTop.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTVDStartBottom
        '
        Me.txtTVDStartBottom.Location = New System.Drawing.Point(100, 80)
        Me.txtTVDStartBottom.Name = "txtTVDStartBottom"
        Me.txtTVDStartBottom.Size = New System.Drawing.Size(70, 20)
        Me.txtTVDStartBottom.TabIndex = 2
        Me.txtTVDStartBottom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTVDStartTop
        '
        Me.txtTVDStartTop.Location = New System.Drawing.Point(100, 40)
        Me.txtTVDStartTop.Name = "txtTVDStartTop"
        Me.txtTVDStartTop.Size = New System.Drawing.Size(70, 20)
        Me.txtTVDStartTop.TabIndex = 1
        Me.txtTVDStartTop.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMDEnd
        '
        Me.txtMDEnd.Location = New System.Drawing.Point(20, 160)
        Me.txtMDEnd.Name = "txtMDEnd"
        Me.txtMDEnd.Size = New System.Drawing.Size(70, 20)
        Me.txtMDEnd.TabIndex = 3
        Me.txtMDEnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMDStart
        '
        Me.txtMDStart.Location = New System.Drawing.Point(20, 60)
        Me.txtMDStart.Name = "txtMDStart"
        Me.txtMDStart.Size = New System.Drawing.Size(70, 20)
        Me.txtMDStart.TabIndex = 0
        Me.txtMDStart.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(10, 360)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(70, 40)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(90, 360)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(70, 40)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(170, 360)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(70, 40)
        Me.btnAdd.TabIndex = 4
        Me.btnAdd.Text = "Add"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnEdit
        '
        Me.btnEdit.Location = New System.Drawing.Point(250, 360)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(70, 40)
        Me.btnEdit.TabIndex = 5
        Me.btnEdit.Text = "Edit"
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(330, 360)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(70, 40)
        Me.btnDelete.TabIndex = 6
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'frmZoneEntry
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(418, 413)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmZoneEntry"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Enter Zones"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.picSampleLitho, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSelectColor As System.Windows.Forms.Button
    Friend WithEvents optFillSolid As System.Windows.Forms.RadioButton
    Friend WithEvents cmbLithologies As System.Windows.Forms.ComboBox
    Friend WithEvents picSampleLitho As System.Windows.Forms.PictureBox
    Friend WithEvents optFillLitho As System.Windows.Forms.RadioButton
    Friend WithEvents dlgSelectColor As System.Windows.Forms.ColorDialog
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lstAllZoneVariables As System.Windows.Forms.ListBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTVDEndBottom As System.Windows.Forms.TextBox
    Friend WithEvents txtTVDEndTop As System.Windows.Forms.TextBox
    Friend WithEvents txtTVDStartBottom As System.Windows.Forms.TextBox
    Friend WithEvents txtTVDStartTop As System.Windows.Forms.TextBox
    Friend WithEvents txtMDEnd As System.Windows.Forms.TextBox
    Friend WithEvents txtMDStart As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents chkPlotZones As System.Windows.Forms.CheckBox
End Class
