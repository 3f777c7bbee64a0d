<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrRegexControlEX
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usrRegexControlEX))
        Me.txtNumber = New System.Windows.Forms.TextBox
        Me.PicStatus = New System.Windows.Forms.PictureBox
        CType(Me.PicStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtNumber
        '
        Me.txtNumber.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumber.Location = New System.Drawing.Point(0, 0)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(90, 24)
        Me.txtNumber.TabIndex = 0
        '
        'PicStatus
        '
        Me.PicStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PicStatus.Image = CType(resources.GetObject("PicStatus.Image"), System.Drawing.Image)
        Me.PicStatus.Location = New System.Drawing.Point(90, 0)
        Me.PicStatus.Name = "PicStatus"
        Me.PicStatus.Size = New System.Drawing.Size(24, 24)
        Me.PicStatus.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicStatus.TabIndex = 1
        Me.PicStatus.TabStop = False
        Me.PicStatus.Visible = False
        '
        'usrRegexControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PicStatus)
        Me.Controls.Add(Me.txtNumber)
        Me.Name = "usrRegexControl"
        Me.Size = New System.Drawing.Size(115, 27)
        CType(Me.PicStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents txtNumber As System.Windows.Forms.TextBox
    Friend WithEvents PicStatus As System.Windows.Forms.PictureBox

End Class
