<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScales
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
        Me.grdScales = New System.Windows.Forms.DataGridView
        Me.colFromDepth = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colToDepth = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colScaleLow = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colScaleHigh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        CType(Me.grdScales, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdScales
        '
        Me.grdScales.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colFromDepth, Me.colToDepth, Me.colScaleLow, Me.colScaleHigh})
        Me.grdScales.Location = New System.Drawing.Point(10, 10)
        Me.grdScales.Name = "grdScales"
        Me.grdScales.RowHeadersWidth = 25
        Me.grdScales.Size = New System.Drawing.Size(390, 150)
        Me.grdScales.TabIndex = 0
        '
        'colFromDepth
        '
        Me.colFromDepth.HeaderText = "From Depth"
        Me.colFromDepth.Name = "colFromDepth"
        Me.colFromDepth.Width = 85
        '
        'colToDepth
        '
        Me.colToDepth.HeaderText = "To Depth"
        Me.colToDepth.Name = "colToDepth"
        Me.colToDepth.Width = 85
        '
        'colScaleLow
        '
        Me.colScaleLow.HeaderText = "Low"
        Me.colScaleLow.Name = "colScaleLow"
        Me.colScaleLow.Width = 85
        '
        'colScaleHigh
        '
        Me.colScaleHigh.HeaderText = "High"
        Me.colScaleHigh.Name = "colScaleHigh"
        Me.colScaleHigh.Width = 85
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(230, 170)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 30)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(320, 170)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 30)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmScales
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(410, 210)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.grdScales)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmScales"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Scales"
        CType(Me.grdScales, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdScales As System.Windows.Forms.DataGridView
    Friend WithEvents colFromDepth As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colToDepth As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colScaleLow As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colScaleHigh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
