' Lets the user pick a text file, previews up to its first 50 lines, and maps numeric data curves
' to column numbers before passing that mapping to ImportASCII. Setting AllTracks, or an Update
' event from the Updater, rebuilds the list: item 0 is the depth entry, followed by each numeric
' curve with column 0, meaning unassigned. Add and Delete set or clear the selected entry's column
' and then re-add every item so the list redraws. Import reads the depth column from item 0,
' gathers entries with positive columns, and checks that the file still exists.
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.IO

Public Class frmImportAscii

    Private FileDataLines() As String
    Private FileName As String = ""
    Private WholeFile As String = ""
    Private m_AllTracks As clsTrackObject
    ''' <summary>
    ''' WithEvents lets MyUpdater_Update run whenever the assigned clsMessages object raises Update.
    ''' </summary>
    Private WithEvents MyUpdater As clsMessages

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Public WriteOnly Property AllTracks() As clsTrackObject
        Set(ByVal value As clsTrackObject)
            m_AllTracks = value
            ' Rebuilding the list here discards any column numbers already assigned.
            InitGui()
        End Set
    End Property
    Public Property Updater() As clsMessages
        Get
            Return MyUpdater
        End Get
        Set(ByVal value As clsMessages)
            MyUpdater = value
        End Set
    End Property

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim result As DialogResult
        result = OpenFileToImport.ShowDialog()
        ' On Cancel, the previous FileName and preview stay as they were.
        If result = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        FileName = OpenFileToImport.FileName
        InitBrowseWindow()
    End Sub
    Private Sub InitBrowseWindow()
        Dim SB As New StringBuilder
        txtfileMonitor.Text = ""
        If My.Computer.FileSystem.FileExists(FileName) Then
            Try
                WholeFile = My.Computer.FileSystem.ReadAllText(FileName)
                ' Each of the four line-break forms ends a line, so "a\r\nb" yields two lines with
                ' no empty line between them. A trailing break adds a final empty element.
                FileDataLines = Regex.Split(WholeFile, "\r\n|\n\r|\r|\n")
                Dim UB As Integer = UBound(FileDataLines) + 1
                If UB > 50 Then UB = 50
                Dim fnum As Integer
                For fnum = 0 To UB - 1
                    SB.AppendLine("Line " & (fnum + 1).ToString & ":  " & FileDataLines(fnum))
                Next
                txtfileMonitor.Text = SB.ToString
            Catch ex As Exception
                ' Because the monitor was cleared above, a read failure leaves it empty.
                ErrorEvent(ex)
            End Try
        End If
    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        If FileName.Trim = "" Then
            MsgBox("Error: Please select a file to import.", MsgBoxStyle.Information)
            Exit Sub
        End If
        Dim Cstart As Integer
        If IsNumeric(txtDataStart.Text) Then
            Cstart = CInt(txtDataStart.Text)
            ' Values below 1 are raised to 1, so "0" or "-3" becomes 1. CInt rounds fractions, so
            ' "2.5" becomes 2.
            If Cstart < 1 Then Cstart = 1
        Else
            MsgBox("Data start must be a number.")
            Exit Sub
        End If

        ' Relies on InitGui having put the depth entry at index 0, so AllTracks must have been set
        ' first.
        Dim NCD As clsDataCurveToField = CType(lstDataCurves.Items(0), clsDataCurveToField)
        If NCD.FieldIndex <= 0 Then
            MsgBox("Please specify a column number for depth.")
            Exit Sub
        End If
        Dim DepthCol As Integer = NCD.FieldIndex
        Dim I As Integer = lstDataCurves.Items.Count - 1
        Dim CN As Integer = 0
        ' The first pass only counts assigned curves to size the arrays. The second pass fills
        ' them in step, so X(k) is the column for DC(k). For example, if items 2 and 4 hold
        ' columns 3 and 5, X becomes {3, 5}.
        For JJ As Integer = 1 To I
            If CType(lstDataCurves.Items(JJ), clsDataCurveToField).FieldIndex > 0 Then
                CN += 1
            End If
        Next
        If CN = 0 Then
            MsgBox("Nothing selected")
            Exit Sub
        End If
        Dim X(CN - 1) As Integer
        Dim DC(CN - 1) As clsDataCurve
        CN = 0
        For JJ As Integer = 1 To I ' item 0 is Depth column
            If CType(lstDataCurves.Items(JJ), clsDataCurveToField).FieldIndex > 0 Then
                X(CN) = CType(lstDataCurves.Items(JJ), clsDataCurveToField).FieldIndex
                DC(CN) = CType(lstDataCurves.Items(JJ), clsDataCurveToField).DataCurve
                CN += 1
            End If
        Next
        If My.Computer.FileSystem.FileExists(FileName) = False Then
            MsgBox("The file does not exist")
            Exit Sub
        End If
        ImportASCII(DC, X, DepthCol, Cstart, FileName)
        Exit Sub
    End Sub


    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub InitGui()
        Dim V() As clsDataCurve = m_AllTracks.AllDataCurves
        Dim I As Integer = 0
        lstDataCurves.Items.Clear()
        lstDataCurves.DisplayMember = "Field"
        Dim NewCurve As New clsDataCurveToField
        NewCurve.Depth = "Depth"
        lstDataCurves.Items.Add(NewCurve)
        ' Scanning stops at the first Nothing element. Curves that are not numeric are not listed.
        Do While V(I) IsNot Nothing
            If V(I).IsDataNumeric Then
                NewCurve = New clsDataCurveToField
                NewCurve.DataCurve = V(I)
                NewCurve.FieldIndex = 0
                lstDataCurves.Items.Add(NewCurve)
            End If
            I += 1
        Loop
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If IsNumeric(txtFieldNumber.Text) = False Then Exit Sub
        If CInt(txtFieldNumber.Text) <= 0 Then
            MsgBox("number must be greater than zero.")
            Exit Sub
        End If
        If lstDataCurves.SelectedIndices.Count <> 1 Then Exit Sub

        ' Changes the item object in place. The list does not show the new value until
        ' UpdateListbox re-adds it.
        CType(lstDataCurves.SelectedItem, clsDataCurveToField).FieldIndex = CInt(txtFieldNumber.Text)
        UpdateListbox()
    End Sub
    Private Sub UpdateListbox()
        ' The same objects are copied out and added back in their original order, which makes the
        ' listbox read each item's display text again.
        Dim J() As clsDataCurveToField = New clsDataCurveToField(lstDataCurves.Items.Count - 1) {}
        Dim I As Integer = lstDataCurves.Items.Count - 1

        For K As Integer = 0 To I
            J(K) = lstDataCurves.Items(K)
        Next

        lstDataCurves.BeginUpdate()
        lstDataCurves.Items.Clear()
        lstDataCurves.DisplayMember = "Field"
        For K As Integer = 0 To I
            lstDataCurves.Items.Add(J(K))
        Next
        lstDataCurves.EndUpdate()

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If lstDataCurves.SelectedIndices.Count <> 1 Then Exit Sub
        ' Column 0 means unassigned. Import skips such curves and rejects a depth entry left at 0.
        CType(lstDataCurves.SelectedItem, clsDataCurveToField).FieldIndex = 0
        UpdateListbox()
    End Sub

    Private Sub MyUpdater_Update(ByVal Tracks As clsTrackObject) Handles MyUpdater.Update
        ' Replacing the tracks rebuilds the list, which clears all assignments made so far.
        m_AllTracks = Tracks
        InitGui()
    End Sub
End Class
