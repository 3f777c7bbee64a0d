' Collects a destination directory and a file prefix for an export. The caller seeds the prefix
' from a file name and sets the path, shows the form, and then reads PressedOK, FilePath and
' FilePrefix once the form hides. OK hides the form only after the path is non-blank, the prefix
' is non-blank and the directory exists, in that order. Cancel hides it with PressedOK False.
#Region "Imports"
Imports System.Windows.Forms
#End Region

Public Class frmExportWizardPage3

#Region "Member Variables"
    Private m_PressedOK As Boolean
#End Region

#Region "Properties"
    ReadOnly Property PressedOK() As Boolean
        Get
            Return m_PressedOK
        End Get
    End Property

    Property FilePrefix() As String
        Get
            Return txtFilePrefix.Text
        End Get
        Set(ByVal value As String)
            Dim i As Integer
            Dim InFileName As String
            InFileName = My.Computer.FileSystem.GetName(value)
            ' For "C:\data\well1.las", GetName gives "well1.las" and InStr returns the 1-based
            ' position 6, so the prefix becomes "well1". Only the text before the first dot is
            ' kept.
            i = InStr(InFileName, ".")
            If i > 0 Then
                txtFilePrefix.Text = InFileName.Substring(0, i - 1)
            Else
                ' This placeholder is non-blank, so it passes the prefix check in OK.
                txtFilePrefix.Text = "Enter Prefix"
            End If
        End Set
    End Property

    Property FilePath() As String
        Get
            ' Trimmed here so the returned path matches the one tested by DirectoryExists.
            Return txtFilePath.Text.Trim
        End Get
        Set(ByVal value As String)
            txtFilePath.Text = value
        End Set
    End Property


#End Region
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Each failed check shows a message and leaves the form open with PressedOK False.
        If txtFilePath.Text.Trim = "" Then
            MsgBox("Please select a destination path")
            m_PressedOK = False
            Exit Sub
        End If

        If txtFilePrefix.Text.Trim = "" Then
            MsgBox("Please enter a project name")
            m_PressedOK = False
            Exit Sub
        End If

        ' The trimmed path is checked, and FilePath returns the same trimmed text.
        If Not My.Computer.FileSystem.DirectoryExists(txtFilePath.Text.Trim) Then
            MsgBox("Must be an existing directory.")
            m_PressedOK = False
            Exit Sub
        End If
        m_PressedOK = True
        Me.Hide()
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        If DirectoryBrowser.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtFilePath.Text = DirectoryBrowser.SelectedPath
            ' A trailing backslash is added when missing, so "C:\out" becomes "C:\out\".
            If Not txtFilePath.Text.Trim.EndsWith("\") Then
                txtFilePath.Text = txtFilePath.Text.Trim & "\"
            End If
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_PressedOK = False
        Me.Hide()
    End Sub
End Class
