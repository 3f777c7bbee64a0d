''' <summary>
''' Both buttons only hide the form, so the caller can still read SelectedFile and PressedOK after
''' the dialog is dismissed.
''' </summary>
Public Class frmSelectFileToOpen

    ''' <summary>
    ''' Holds the files to choose from
    ''' </summary>
    Private m_FileCollection As Collection

    ''' <summary>
    ''' Holds the file selected by the user (to be openend)
    ''' </summary>
    Private m_SelectedFile As String = ""

    ''' <summary>
    ''' Holds the boolean to indicate whether the user selected a file or pressed cancel
    ''' </summary>
    Private m_PressedOK As Boolean

    ''' <summary>
    ''' Contains a list of all files that is to be shown to the user
    ''' </summary>
    ''' <value>A collection object of strings (names of the files)</value>
    ''' <returns>A collection object of strings</returns>
    Public Property AllFiles() As Collection
        Get
            Return m_FileCollection
        End Get
        Set(ByVal Value As Collection)
            m_FileCollection = Value
            ' Setting the collection refills the list at once. A Nothing collection makes the For
            ' Each in InitGui throw.
            InitGui()
        End Set
    End Property

    ''' <summary>
    ''' Contains the name of the file selected by the user.
    ''' </summary>
    ''' <value>A string (name of the file)</value>
    ''' <returns>A string</returns>
    Public Property SelectedFile() As String
        Get
            Return m_SelectedFile
        End Get
        Set(ByVal Value As String)
            m_SelectedFile = Value
        End Set
    End Property

    ''' <summary>
    ''' Boolean indicating whether the user selected a file and clicked ok or
    ''' changed her mind and clicked canceled
    ''' </summary>
    ''' <value>True or False</value>
    ''' <returns>True or False</returns>
    Public Property PressedOK() As Boolean
        Get
            Return m_PressedOK
        End Get
        Set(ByVal value As Boolean)
            m_PressedOK = value
        End Set
    End Property

    ''' <summary>
    ''' Handles when the user selects a file in the list and clicks the OK button
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' SelectedFile is filled only by a mouse-up on the list or by the property setter. Until
        ' one of those happens, OK shows the message and keeps the form open.
        If m_SelectedFile.Trim <> "" Then
            m_PressedOK = True
            Me.Hide()
        Else
            MsgBox("Select a file, otherwise press 'cancel'")
        End If
    End Sub

    ''' <summary>
    ''' Handles when the user has second thoughts and clicks cancel
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_PressedOK = False
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Handles when the user selects a file
    ''' </summary>
    Private Sub lstFiles_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstFiles.MouseUp
        If lstFiles.SelectedItem IsNot Nothing Then
            ' This keeps the displayed text, which is the bare file name without its folder, not
            ' the full path stored in AllFiles.
            m_SelectedFile = (lstFiles.SelectedItem.ToString)
        End If
    End Sub

    ''' <summary>
    ''' Initializes the GUI with the collection of strings (names of available files)
    ''' </summary>
    Private Sub InitGui()
        Dim CurFileName As String
        lstFiles.Items.Clear()
        For Each CurFileName In m_FileCollection
            ' GetName drops the directory part, so "data\well1.las" is listed as "well1.las".
            lstFiles.Items.Add(My.Computer.FileSystem. _
                GetName(CurFileName))
        Next

    End Sub

End Class
