''' <summary>
''' Set the Wits interface/ROP curve/ GAS curve
''' </summary>
Public Class frmSetWitsDataCurves
    Private m_Tracks As clsTrackObject

    ''' <summary>
    ''' Holds all the tracks with data curves to choose from
    ''' </summary>
    ''' <value>The track object</value>
    ''' <returns>The track object</returns>
    Public Property Tracks() As clsTrackObject
        Get
            Return m_Tracks
        End Get
        Set(ByVal Value As clsTrackObject)
            m_Tracks = Value
            InitGui()
        End Set
    End Property

    Private m_PressedOK As Boolean
    Public ReadOnly Property PressedOK() As Boolean
        Get
            Return m_PressedOK
        End Get
    End Property

    Private m_ROPData As clsDataCurve
    Public ReadOnly Property ROPData() As clsDataCurve
        Get
            Return m_ROPData
        End Get
    End Property

    Private m_GASData As clsDataCurve
    Public ReadOnly Property GASData() As clsDataCurve
        Get
            Return m_GASData
        End Get
    End Property

    'Added to allow users to select the serial port
    Public ReadOnly Property SerialPortName() As String
        Get
            Dim sPort As String
            sPort = cmbSerialPorts.Text
            ' Blank text falls back to "COM1". Otherwise the text is returned as typed, which may
            ' be a name not in the list.
            If sPort = "" Then
                Return "COM1"
            End If
            Return cmbSerialPorts.Text
        End Get
    End Property


    ''' <summary>
    ''' Initializes the GUI with the different data curves: Any data curve
    ''' can be mapped onto the coming gas or ROP curve. You can even map GAS to ROP
    ''' </summary>
    Private Sub InitGui()
        Dim AllCurves() As clsDataCurve
        ' Both curve boxes get the same numeric curves in the same order. Equal SelectedIndex
        ' therefore means the same curve, and the OK check relies on that.
        AllCurves = m_Tracks.AllDataCurves
        cmbSelectGasCurve.Items.Clear()
        cmbSelectGasCurve.DisplayMember = "DataName"
        cmbSelectROPCurve.Items.Clear()
        cmbSelectROPCurve.DisplayMember = "DataName"
        ' The port list is rebuilt from the ports present each time Tracks is set.
        cmbSerialPorts.Items.Clear()


        Dim CurCurve As clsDataCurve
        For Each CurCurve In AllCurves
            If CurCurve IsNot Nothing Then
                If CurCurve.IsDataNumeric Then
                    'Only numeric datacurves can be chosen
                    cmbSelectGasCurve.Items.Add(CurCurve)
                    cmbSelectROPCurve.Items.Add(CurCurve)
                End If
            End If
        Next
        Dim sPort As String
        For Each sPort In My.Computer.Ports.SerialPortNames
            cmbSerialPorts.Items.Add(sPort.Trim)
        Next
    End Sub


    ''' <summary>
    ''' Handles when the cancel button is pressed
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_PressedOK = False
        Me.Hide()
    End Sub


    ''' <summary>
    ''' Handles when the OK is pressed
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' On a rejected choice the flag is set back to False and the form stays open. ROPData and
        ' GASData then keep their earlier values.
        m_PressedOK = True
        ' Both boxes need a selection, and they must differ. Indexes 2 and 2 are refused, while 2
        ' and 3 are accepted.
        If (cmbSelectGasCurve.SelectedIndex <> cmbSelectROPCurve.SelectedIndex) And _
            (cmbSelectGasCurve.SelectedIndex >= 0) And cmbSelectROPCurve.SelectedIndex >= 0 Then
            'Unique data curves have been chosen
            'Assign them to the class properties and hide form
            m_ROPData = CType(cmbSelectROPCurve.SelectedItem, clsDataCurve)
            m_GASData = CType(cmbSelectGasCurve.SelectedItem, clsDataCurve)
            Me.Hide()
        Else
            'Non unique data curves have been chosen
            m_PressedOK = False
            MsgBox("ROP and Gas should be different.")
        End If
    End Sub
End Class
