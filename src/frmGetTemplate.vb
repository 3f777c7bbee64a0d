''' <summary>
''' File>New: the template (.HTGP), the depth range, step, plot scale and units of the new well,
''' and the file it is saved as.
''' </summary>
Public Class frmGetTemplate
    Private m_pressedOK As Boolean
    Private m_StartDepth As Double
    Private m_EndDepth As Double
    Private m_StepSize As Double
    Private m_Scale As Double
    Private m_Error As String

    Public ReadOnly Property PressedOK() As Boolean
        Get
            Return m_pressedOK
        End Get
    End Property

    Public ReadOnly Property StartDepth() As Double
        Get
            Return m_StartDepth
        End Get
    End Property

    Public ReadOnly Property EndDepth() As Double
        Get
            Return m_EndDepth
        End Get
    End Property

    Public ReadOnly Property PlotStepSize() As Double
        Get
            Return m_StepSize
        End Get
    End Property

    Public ReadOnly Property Template() As String
        Get
            Return txtTemplate.Text.Trim
        End Get
    End Property

    Public ReadOnly Property ProjectFileName() As String
        Get
            Return txtProjectFile.Text.Trim
        End Get
    End Property

    ''' <summary>
    ''' The number after "1:", e.g. 240 for "1:240", as frmPrintOptions lists the scales.
    ''' </summary>
    Public ReadOnly Property PlotScale() As Double
        Get
            Return m_Scale
        End Get
    End Property

    ''' <summary>
    ''' "meter" or "feet", the hdrUnit values the rest of the program reads.
    ''' </summary>
    Public ReadOnly Property PlotUnits() As String
        Get
            Return cmbUnits.Text
        End Get
    End Property

    Public ReadOnly Property PlotSubUnit() As String
        Get
            Return cmbSubUnit.Text
        End Get
    End Property

    Private Sub frmGetTemplate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_pressedOK = False
        If cmbScales.SelectedIndex < 0 Then cmbScales.Text = "1:240"
        If cmbUnits.SelectedIndex < 0 Then cmbUnits.SelectedIndex = 0
    End Sub

    Private Sub cmbUnits_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUnits.SelectedIndexChanged
        ' Hole and casing sizes are in mm for a metric well and in inches otherwise.
        cmbSubUnit.SelectedIndex = cmbUnits.SelectedIndex
    End Sub

    Private Sub btnTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTemplate.Click
        dlgTemplate.InitialDirectory = My.Application.Info.DirectoryPath & "\Templates"
        If dlgTemplate.ShowDialog = Windows.Forms.DialogResult.OK Then txtTemplate.Text = dlgTemplate.FileName
    End Sub

    Private Sub btnProjectFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProjectFile.Click
        If dlgProjectFile.ShowDialog = Windows.Forms.DialogResult.OK Then txtProjectFile.Text = dlgProjectFile.FileName
    End Sub

    ''' <summary>
    ''' Hide keeps the form alive, so the caller can still read the values and PressedOK.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If ValidData() Then
            m_pressedOK = True
            Hide()
        Else
            MsgBox(m_Error)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_pressedOK = False
        Hide()
    End Sub

    ''' <summary>
    ''' A well name without a well file extension is saved as .hbin, since SaveWell writes only the
    ''' extensions it knows.
    ''' </summary>
    Private Function ValidData() As Boolean
        If Not My.Computer.FileSystem.FileExists(txtTemplate.Text.Trim) Then
            m_Error = "Choose a template file."
            Return False
        End If
        If Not IsNumeric(txtStartDepth.Text) Or Not IsNumeric(txtEndDepth.Text) Or Not IsNumeric(txtStepSize.Text) Then
            m_Error = "Start depth, end depth and step size must be numbers."
            Return False
        End If
        m_StartDepth = CDbl(txtStartDepth.Text)
        m_EndDepth = CDbl(txtEndDepth.Text)
        m_StepSize = CDbl(txtStepSize.Text)
        If m_StartDepth < 0 Or m_EndDepth <= m_StartDepth Then
            m_Error = "Start depth must be positive and less than end depth."
            Return False
        End If
        If m_StepSize <= 0 Then
            m_Error = "Step size must be positive."
            Return False
        End If
        If Not IsNumeric(cmbScales.Text.Replace("1:", "")) Then
            m_Error = "Choose a plot scale."
            Return False
        End If
        m_Scale = CDbl(cmbScales.Text.Replace("1:", ""))
        If txtProjectFile.Text.Trim = "" Then
            m_Error = "Enter the file name of the new well."
            Return False
        End If
        Select Case IO.Path.GetExtension(txtProjectFile.Text.Trim).ToUpper
            Case ".HBIN", ".HZIP", ".HENC"
            Case Else
                txtProjectFile.Text = txtProjectFile.Text.Trim & ".hbin"
        End Select
        Return True
    End Function

End Class
