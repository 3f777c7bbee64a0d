' Print-options dialog: setting TrackToPrint reads the track's depth range, fills the depth boxes
' and loads the logo lists from two folders under the application directory. The caller shows the
' form, then reads PressedPrint and the other properties once it hides. Print runs InitData to
' parse and clamp the depths and scale before hiding. Cancel hides with PressedPrint False.
' StartDepth, EndDepth and PrintScale reflect the user's edits only after Print, since InitData is
' the only place they are parsed.
Option Explicit On

Public Class frmPrintOptions
    Private m_PressedPrint As Boolean
    Private m_MaxDepth As Double
    Private m_MinDepth As Double
    Private m_AllTracks As clsTrackObject

    ''' <summary>
    ''' The track's own depth range, fixed in InitScreen, so that edited depths in InitData can be
    ''' clamped against it.
    ''' </summary>
    Private m_LimitLow As Double
    Private m_LimitHigh As Double

    Private m_Scale As Double
    Private ApplicationDirectory As String = My.Application.Info.DirectoryPath
    Private TypeOfHeader As clsTypePrintedHeader

    Public ReadOnly Property CreateTIFF() As Boolean
        Get
            Return chkCreateTIFF.Checked
        End Get
    End Property

    Public ReadOnly Property FlipLog() As Boolean
        Get
            Return chkFlipLog.Checked
        End Get
    End Property

    Public ReadOnly Property Copies() As Integer
        Get
            Dim i As Integer

            ' Blank, non-numeric, zero or negative text all give 1. CInt rounds, so "2.6" gives 3.
            If (txtCopies.Text.Trim() = "") Then
                Return 1
            Else
                If (IsNumeric(txtCopies.Text)) Then
                    i = CInt(txtCopies.Text)
                    If (i <= 0) Then
                        Return 1
                    Else
                        Return i
                    End If
                Else
                    Return 1
                End If
            End If

        End Get
    End Property

    Public ReadOnly Property AppendAllCores() As Boolean
        Get
            Return chkAppendCores.Checked
        End Get
    End Property
    ''' <summary>
    ''' Only RadWide picks the wide header; every other state gives the narrow one. Each read
    ''' creates a new object.
    ''' </summary>
    Public ReadOnly Property HeaderType() As clsTypePrintedHeader
        Get
            If RadNarrow.Checked Then
                Return New clsPrintNarrowHeader()
            ElseIf RadWide.Checked Then
                Return New clsPrintWideHeader()
            Else
                Return New clsPrintNarrowHeader()
            End If
        End Get
    End Property

    Public ReadOnly Property FitToPageWidth() As Boolean
        Get
            Return chkFitWidth.Checked
        End Get
    End Property

    Public ReadOnly Property ContractorLogo() As String
        Get
            Return CmbContractorLogo.Text
        End Get
    End Property

    Public ReadOnly Property ClientLogo() As String
        Get
            Return CmbClientLogos.Text
        End Get
    End Property

    ''' <summary>
    ''' The setter only writes the combo text. The getter returns m_Scale, which changes only when
    ''' InitData parses the combo, so a set value is seen after Print is pressed.
    ''' </summary>
    Public Property PrintScale() As Double
        Get
            If (RadOnePage.Checked) Then
                Return ReturnOnePageScale()
            Else
                Return m_Scale
            End If
        End Get
        Set(ByVal Value As Double)
            cmbScales.Text = "1:" + Value.ToString().Trim()
        End Set
    End Property

    Public WriteOnly Property TrackToPrint() As clsTrackObject
        Set(ByVal NewValue As clsTrackObject)
            ' InitScreen calls into the track at once, so a Nothing value throws here.
            m_AllTracks = NewValue
            InitScreen()
        End Set
    End Property
    
    Public ReadOnly Property StartDepth() As Double
        Get
            Return m_MinDepth
        End Get
    End Property
    Public ReadOnly Property EndDepth() As Double
        Get
            Return m_MaxDepth
        End Get
    End Property

    Public ReadOnly Property PressedPrint() As Boolean
        Get
            Return m_PressedPrint
        End Get
    End Property
    Public ReadOnly Property PrintHeader() As Boolean
        Get
            Return chkHeader.Checked
        End Get
    End Property
    Public ReadOnly Property PrintLog() As Boolean
        Get
            Return chkLog.Checked
        End Get
    End Property

    Private Sub InitScreen()
        ' The values left in m_MinDepth and m_MaxDepth after this call become both the clamping
        ' limits and the initial box text.
        m_AllTracks.FindDepthLimits(m_MinDepth, m_MaxDepth)

        m_LimitLow = m_MinDepth
        m_LimitHigh = m_MaxDepth

        txtStartDepth.Text = Format(m_MinDepth, "####0.00")
        txtEndDepth.Text = Format(m_MaxDepth, "####0.00")

        InitClientLogos()
        InitContractorLogos()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' Parsing runs before PressedPrint is set, so a caller that sees True also sees the
        ' clamped depths and scale.
        InitData()
        m_PressedPrint = True

        Me.Hide()
    End Sub

    Private Sub InitData()
        Dim tempValue As Double

        If (IsNumeric(txtStartDepth.Text)) Then
            m_MinDepth = CDbl(txtStartDepth.Text)
        Else
            ' A non-numeric entry becomes -999.25, which the clamping below then raises to the
            ' lower limit.
            m_MinDepth = -999.25
        End If

        If (IsNumeric(txtEndDepth.Text)) Then
            m_MaxDepth = CDbl(txtEndDepth.Text)
        Else
            m_MaxDepth = -999.25
        End If

        ' With limits 100 to 500, start 50 becomes 100 and end 600 becomes 500. Start 700 becomes
        ' 499, and end -999.25 becomes 101.
        If (m_MinDepth < m_LimitLow) Then m_MinDepth = m_LimitLow
        If (m_MinDepth > m_LimitHigh) Then m_MinDepth = m_LimitHigh - 1.0
        If (m_MaxDepth > m_LimitHigh) Then m_MaxDepth = m_LimitHigh
        If (m_MaxDepth < m_LimitLow) Then m_MaxDepth = m_LimitLow + 1.0

        ' Reversed entries are swapped, so start 450 and end 200 give the range 200 to 450.
        If (m_MinDepth > m_MaxDepth) Then
            tempValue = m_MinDepth
            m_MinDepth = m_MaxDepth
            m_MaxDepth = tempValue
        End If

        If (cmbScales.Text.Trim() = "") Then
            m_Scale = 240.0
        Else
            ' The "1:" prefix is dropped when present, so "1:240" and "240" both give 240.
            ' Entries that are not numeric give the same 240 as a blank one.
            Dim scaleText As String = cmbScales.Text.Trim()
            If (scaleText.StartsWith("1:")) Then scaleText = scaleText.Substring(2)
            If (IsNumeric(scaleText)) Then
                m_Scale = CDbl(scaleText)
            Else
                m_Scale = 240.0
            End If
        End If
      
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        m_PressedPrint = False

        Me.Hide()
    End Sub

    Private Sub InitClientLogos()
        Dim filePath As String = ApplicationDirectory & "\ClientLogos\"

        CmbClientLogos.Items.Clear()
        CmbClientLogos.Items.Add("None")

        ' GetFiles throws if the folder is missing. "None" is always the first entry, ahead of the
        ' file names in GetFiles order.
        For Each FileFound As String In My.Computer.FileSystem.GetFiles(filePath)
            Dim fName As String = My.Computer.FileSystem.GetName(FileFound)

            CmbClientLogos.Items.Add(fName)
        Next

    End Sub

    Private Sub InitContractorLogos()
        Dim filePath As String = ApplicationDirectory & "\Contractor\"

        CmbContractorLogo.Items.Clear()
        CmbContractorLogo.Items.Add("None")

        For Each FileFound As String In My.Computer.FileSystem.GetFiles(filePath)
            Dim fName As String = My.Computer.FileSystem.GetName(FileFound)

            CmbContractorLogo.Items.Add(fName)
        Next

    End Sub

    ''' <summary>
    ''' Uses the depths from the last InitData, or the track limits if Print was never pressed.
    ''' </summary>
    Private Function ReturnOnePageScale() As Double

        If (m_MaxDepth < 0) Then Return 3500.0
        If (m_MinDepth < 0) Then Return 3500.0

        ' A negative depth or a range under 1 gives 3500. Otherwise the range is divided by 0.45,
        ' so depths 100 to 550 give 450 / 0.45 = 1000.
        If (Math.Abs(m_MaxDepth - m_MinDepth) < 1.0) Then Return 3500.0
        Return (Math.Abs(m_MaxDepth - m_MinDepth) / 0.45)


    End Function

End Class
