<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCurveAttributes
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
        Me.cmbFillStyle = New System.Windows.Forms.ComboBox
        Me.cmbLineStyles = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmbLineWidth = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnColor = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbPlotType = New System.Windows.Forms.ComboBox
        Me.cmbResolution = New System.Windows.Forms.ComboBox
        Me.txtUnits = New System.Windows.Forms.TextBox
        Me.txtLabel = New System.Windows.Forms.TextBox
        Me.optEach = New System.Windows.Forms.RadioButton
        Me.optAverage = New System.Windows.Forms.RadioButton
        Me.optMaximum = New System.Windows.Forms.RadioButton
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtCurvename = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chkWrapCurve = New System.Windows.Forms.CheckBox
        Me.chkPlotAnnotation = New System.Windows.Forms.CheckBox
        Me.chkPlotThisCurve = New System.Windows.Forms.CheckBox
        Me.optlogarithmic = New System.Windows.Forms.RadioButton
        Me.optLinear = New System.Windows.Forms.RadioButton
        Me.dlgCurveColor = New System.Windows.Forms.ColorDialog
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbFillStyle
        '
        Me.cmbFillStyle.FormattingEnabled = True
        Me.cmbFillStyle.Location = New System.Drawing.Point(120, 140)
        Me.cmbFillStyle.Name = "cmbFillStyle"
        Me.cmbFillStyle.Size = New System.Drawing.Size(110, 21)
        Me.cmbFillStyle.TabIndex = 4
        '
        'cmbLineStyles
        '
        Me.cmbLineStyles.FormattingEnabled = True
        Me.cmbLineStyles.Location = New System.Drawing.Point(120, 110)
        Me.cmbLineStyles.Name = "cmbLineStyles"
        Me.cmbLineStyles.Size = New System.Drawing.Size(110, 21)
        Me.cmbLineStyles.TabIndex = 3
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbLineWidth)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.btnColor)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cmbFillStyle)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cmbPlotType)
        Me.GroupBox1.Controls.Add(Me.cmbResolution)
        Me.GroupBox1.Controls.Add(Me.txtUnits)
        Me.GroupBox1.Controls.Add(Me.txtLabel)
        Me.GroupBox1.Controls.Add(Me.optEach)
        Me.GroupBox1.Controls.Add(Me.optAverage)
        Me.GroupBox1.Controls.Add(Me.optMaximum)
        Me.GroupBox1.Controls.Add(Me.cmbLineStyles)
        Me.GroupBox1.Location = New System.Drawing.Point(210, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(240, 300)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Attributes"
        '
        'cmbLineWidth
        '
        Me.cmbLineWidth.FormattingEnabled = True
        Me.cmbLineWidth.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.cmbLineWidth.Location = New System.Drawing.Point(120, 200)
        Me.cmbLineWidth.Name = "cmbLineWidth"
        Me.cmbLineWidth.Size = New System.Drawing.Size(110, 21)
        Me.cmbLineWidth.TabIndex = 17
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(30, 200)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 20)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "Line width"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(20, 170)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(90, 20)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Samples per line"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(40, 140)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 20)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Fill style"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(40, 110)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(70, 20)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Linestyle"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(40, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 20)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Graph Type"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnColor
        '
        Me.btnColor.Location = New System.Drawing.Point(120, 240)
        Me.btnColor.Name = "btnColor"
        Me.btnColor.Size = New System.Drawing.Size(50, 40)
        Me.btnColor.TabIndex = 6
        Me.btnColor.Text = "Color"
        Me.btnColor.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(60, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 20)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Label"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(70, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 20)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Units"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbPlotType
        '
        Me.cmbPlotType.FormattingEnabled = True
        Me.cmbPlotType.Items.AddRange(New Object() {"Point to Point", "Block"})
        Me.cmbPlotType.Location = New System.Drawing.Point(120, 80)
        Me.cmbPlotType.Name = "cmbPlotType"
        Me.cmbPlotType.Size = New System.Drawing.Size(110, 21)
        Me.cmbPlotType.TabIndex = 2
        Me.cmbPlotType.Text = "PlotType"
        '
        'cmbResolution
        '
        Me.cmbResolution.FormattingEnabled = True
        Me.cmbResolution.Items.AddRange(New Object() {"1  points per line", "2  points per line", "5  points per line", "10 points per line"})
        Me.cmbResolution.Location = New System.Drawing.Point(120, 170)
        Me.cmbResolution.Name = "cmbResolution"
        Me.cmbResolution.Size = New System.Drawing.Size(110, 21)
        Me.cmbResolution.TabIndex = 5
        Me.cmbResolution.Text = "Resolution"
        '
        'txtUnits
        '
        Me.txtUnits.Location = New System.Drawing.Point(120, 50)
        Me.txtUnits.Name = "txtUnits"
        Me.txtUnits.Size = New System.Drawing.Size(110, 20)
        Me.txtUnits.TabIndex = 1
        '
        'txtLabel
        '
        Me.txtLabel.Location = New System.Drawing.Point(120, 20)
        Me.txtLabel.Name = "txtLabel"
        Me.txtLabel.Size = New System.Drawing.Size(110, 20)
        Me.txtLabel.TabIndex = 0
        '
        'optEach
        '
        Me.optEach.AutoSize = True
        Me.optEach.Location = New System.Drawing.Point(10, 270)
        Me.optEach.Name = "optEach"
        Me.optEach.Size = New System.Drawing.Size(71, 17)
        Me.optEach.TabIndex = 4
        Me.optEach.TabStop = True
        Me.optEach.Text = "Plot Each"
        Me.optEach.UseVisualStyleBackColor = True
        '
        'optAverage
        '
        Me.optAverage.AutoSize = True
        Me.optAverage.Location = New System.Drawing.Point(10, 250)
        Me.optAverage.Name = "optAverage"
        Me.optAverage.Size = New System.Drawing.Size(86, 17)
        Me.optAverage.TabIndex = 3
        Me.optAverage.TabStop = True
        Me.optAverage.Text = "Plot Average"
        Me.optAverage.UseVisualStyleBackColor = True
        '
        'optMaximum
        '
        Me.optMaximum.AutoSize = True
        Me.optMaximum.Location = New System.Drawing.Point(10, 230)
        Me.optMaximum.Name = "optMaximum"
        Me.optMaximum.Size = New System.Drawing.Size(90, 17)
        Me.optMaximum.TabIndex = 2
        Me.optMaximum.TabStop = True
        Me.optMaximum.Text = "Plot Maximum"
        Me.optMaximum.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(80, 320)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(110, 40)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(210, 320)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(110, 40)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtCurvename)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(180, 80)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Data Item"
        '
        'txtCurvename
        '
        Me.txtCurvename.Location = New System.Drawing.Point(50, 50)
        Me.txtCurvename.Name = "txtCurvename"
        Me.txtCurvename.Size = New System.Drawing.Size(90, 20)
        Me.txtCurvename.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(30, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(120, 20)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Curve name"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkWrapCurve)
        Me.GroupBox3.Controls.Add(Me.chkPlotAnnotation)
        Me.GroupBox3.Controls.Add(Me.chkPlotThisCurve)
        Me.GroupBox3.Controls.Add(Me.optlogarithmic)
        Me.GroupBox3.Controls.Add(Me.optLinear)
        Me.GroupBox3.Location = New System.Drawing.Point(10, 110)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(180, 160)
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Variable"
        '
        'chkWrapCurve
        '
        Me.chkWrapCurve.AutoSize = True
        Me.chkWrapCurve.Location = New System.Drawing.Point(50, 110)
        Me.chkWrapCurve.Name = "chkWrapCurve"
        Me.chkWrapCurve.Size = New System.Drawing.Size(82, 17)
        Me.chkWrapCurve.TabIndex = 4
        Me.chkWrapCurve.Text = "Wrap curve"
        Me.chkWrapCurve.UseVisualStyleBackColor = True
        '
        'chkPlotAnnotation
        '
        Me.chkPlotAnnotation.AutoSize = True
        Me.chkPlotAnnotation.Location = New System.Drawing.Point(50, 90)
        Me.chkPlotAnnotation.Name = "chkPlotAnnotation"
        Me.chkPlotAnnotation.Size = New System.Drawing.Size(98, 17)
        Me.chkPlotAnnotation.TabIndex = 3
        Me.chkPlotAnnotation.Text = "Plot Annotation"
        Me.chkPlotAnnotation.UseVisualStyleBackColor = True
        '
        'chkPlotThisCurve
        '
        Me.chkPlotThisCurve.AutoSize = True
        Me.chkPlotThisCurve.Location = New System.Drawing.Point(50, 70)
        Me.chkPlotThisCurve.Name = "chkPlotThisCurve"
        Me.chkPlotThisCurve.Size = New System.Drawing.Size(93, 17)
        Me.chkPlotThisCurve.TabIndex = 2
        Me.chkPlotThisCurve.Text = "Plot this curve"
        Me.chkPlotThisCurve.UseVisualStyleBackColor = True
        '
        'optlogarithmic
        '
        Me.optlogarithmic.AutoSize = True
        Me.optlogarithmic.Location = New System.Drawing.Point(50, 40)
        Me.optlogarithmic.Name = "optlogarithmic"
        Me.optlogarithmic.Size = New System.Drawing.Size(79, 17)
        Me.optlogarithmic.TabIndex = 1
        Me.optlogarithmic.Text = "Logarithmic"
        Me.optlogarithmic.UseVisualStyleBackColor = True
        '
        'optLinear
        '
        Me.optLinear.AutoSize = True
        Me.optLinear.Location = New System.Drawing.Point(50, 20)
        Me.optLinear.Name = "optLinear"
        Me.optLinear.Size = New System.Drawing.Size(54, 17)
        Me.optLinear.TabIndex = 0
        Me.optLinear.Text = "Linear"
        Me.optLinear.UseVisualStyleBackColor = True
        '
        'frmCurveAttributes
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(469, 367)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCurveAttributes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Curve curve attributes"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmbFillStyle As System.Windows.Forms.ComboBox
    Friend WithEvents cmbLineStyles As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optEach As System.Windows.Forms.RadioButton
    Friend WithEvents optAverage As System.Windows.Forms.RadioButton
    Friend WithEvents optMaximum As System.Windows.Forms.RadioButton
    Friend WithEvents cmbPlotType As System.Windows.Forms.ComboBox
    Friend WithEvents cmbResolution As System.Windows.Forms.ComboBox
    Friend WithEvents txtUnits As System.Windows.Forms.TextBox
    Friend WithEvents txtLabel As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnColor As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkWrapCurve As System.Windows.Forms.CheckBox
    Friend WithEvents chkPlotAnnotation As System.Windows.Forms.CheckBox
    Friend WithEvents chkPlotThisCurve As System.Windows.Forms.CheckBox
    Friend WithEvents optlogarithmic As System.Windows.Forms.RadioButton
    Friend WithEvents optLinear As System.Windows.Forms.RadioButton
    Friend WithEvents dlgCurveColor As System.Windows.Forms.ColorDialog
    Friend WithEvents txtCurvename As System.Windows.Forms.TextBox
    Friend WithEvents cmbLineWidth As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
End Class
