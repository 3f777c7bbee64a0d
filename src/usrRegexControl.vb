Option Strict On
Imports System.Text.RegularExpressions
Imports System.ComponentModel

Public Class usrRegexControl
    'Basic regular expression string.

    Private myRegEx As Regex = Nothing
    Private m_Pattern As String
    Private m_ValidMatch As Boolean = False
    Private m_ValidEntry As ExpressionType
    ''' <summary>
    ''' Entries follow the ExpressionType order and are looked up by its value. Each pattern is
    ''' anchored, and every prefix of a valid value also matches (for example "-" or "3."), so a
    ''' value can be typed one key at a time.
    ''' </summary>
    Private StoredExpressions() As String = New String() {"", "^([-+]?(0|[1-9](\d)*)?)(\.(\d)*)?$", "^([-+]?(0|[1-9](\d)*)?)$", _
                                                "(?i)^(180?|1[0-7](\d)?|[1-9](\d)?|\d)$", "^(90?|[1-8](\d)?|\d)$", _
                                                "(?i)^([1-5](\d)?|\d)(\.\d{0,2})?(N|S|E|W)?$", "(?i)^([1-5](\d)?|\d)(\.\d{0,2})?(N|S|E|W)?$"}
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Text that is set here is not checked against the pattern.
    ''' </summary>
    Public Overrides Property Text() As String
        Get
            Return txtNumber.Text
        End Get
        Set(ByVal Value As String)
            txtNumber.Text = Value
        End Set
    End Property

    Public Property TextAlign() As HorizontalAlignment
        Get
            Return txtNumber.TextAlign
        End Get
        Set(ByVal Value As HorizontalAlignment)
            txtNumber.TextAlign = Value
        End Set
    End Property

    Public Property SignalError() As Color
        Get
            Return txtNumber.BackColor
        End Get
        Set(ByVal Value As Color)
            txtNumber.BackColor = Value
        End Set
    End Property
    <Description("Regular Expression.")> _
    Public Property RegEx() As String
        Get
            Return m_Pattern
        End Get
        Set(ByVal Value As String)
            'Set the regular expression
            m_Pattern = Value

            If Value Is Nothing Then
                Exit Property
            ElseIf Value.Trim() = "" Then
                Exit Property
            End If

            ' The pattern is compiled only while the type is Custom, so set RegExType before
            ' RegEx.
            If m_ValidEntry = ExpressionType.Custom Then
                myRegEx = New Regex(m_Pattern)
            End If
        End Set
    End Property

    Public Property RegExType() As ExpressionType
        Get
            Return m_ValidEntry
        End Get
        Set(ByVal Value As ExpressionType)
            m_ValidEntry = Value
            If Value <> ExpressionType.Custom Then
                m_Pattern = StoredExpressions(CInt(Value))
                myRegEx = New Regex(m_Pattern)
            End If
        End Set
    End Property

    Enum ExpressionType As Byte
        Custom = 0
        FloatingPoint = 1
        FixedPoint = 2
        Longitude = 3
        Latitude = 4
        Minutes = 5
        Seconds = 6
    End Enum

    Private Sub txtNumber_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.KeyDown
        Dim originalStr As String = ""
        If e.KeyCode = Keys.Back Or e.KeyCode = Keys.Delete Then
            If txtNumber.SelectionLength > 0 Then
                ' The selection is removed without going to the clipboard, and the key is spent.
                txtNumber.SelectedText = ""
                e.Handled = True
            Else
                If txtNumber.Text.Trim() = "" Then Exit Sub
                ' Without a selection, Backspace removes the character before the caret and Delete
                ' the one after it. For "123" with the caret at 2, Backspace gives "13" with the
                ' caret at 1. At the start (Backspace) or the end (Delete) the text is unchanged.
                Dim sIndex As Integer = txtNumber.SelectionStart - If(e.KeyCode = Keys.Delete, 0, 1)
                Dim eIndex As Integer = sIndex + 1
                If sIndex >= 0 Then originalStr = txtNumber.Text.Substring(0, sIndex)
                If eIndex <= txtNumber.Text.Length Then originalStr += txtNumber.Text.Substring(eIndex)
                txtNumber.Text = originalStr
                If sIndex >= 0 Then
                    txtNumber.SelectionStart = sIndex
                    txtNumber.SelectionLength = 0
                End If
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The text is tested as it would read with the key replacing the selection at the caret. A
    ''' backspace character fails the patterns, so KeyDown does the deletion itself.
    ''' </summary>
    Private Sub txtNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumber.KeyPress
        'Check whether the sign is valid.
        ' And whether it completes the entire number.
        Dim oldStr As String = txtNumber.Text.Remove(txtNumber.SelectionStart, txtNumber.SelectionLength).Insert(txtNumber.SelectionStart, CStr(e.KeyChar))
        ' The default type is Custom with no pattern, so the box takes no typing until RegEx or
        ' RegExType is set.
        If myRegEx Is Nothing Then
            e.Handled = True
        Else
            m_ValidMatch = False
            If myRegEx.IsMatch(oldStr) Then m_ValidMatch = True

            If Not m_ValidMatch Then e.Handled = True
        End If
    End Sub

End Class
