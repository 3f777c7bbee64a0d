Public Class frmImportLAS

    Dim DragBounds As Rectangle
    Dim DragMethod As String
    Dim DragIndex As Integer

    Dim FileName As String
    Dim FileContent As String
    Dim FileLines() As String
    Dim IsLAS20 As Boolean
    Dim IsLAS30 As Boolean
    Dim Delimiter As String

    Dim m_AllTracks As clsTrackObject
    Dim StartOfData As Integer

    Private WithEvents MyUpdater As clsMessages

    Public Sub New()
        InitializeComponent()
        AddHandler lstGPVariables.MouseDown, AddressOf lstGPVariables_MouseDown
        AddHandler lstLASVariables.MouseDown, AddressOf lstLASVariables_MouseDown
    End Sub


    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Clearing the WithEvents field detaches the Update handler, so the closed form gets no
        ' further refreshes.
        MyUpdater = Nothing
        Me.Close()
    End Sub


    Private Sub lstGPVariables_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstGPVariables.DragDrop


        Dim sourceArray As ListBox.SelectedObjectCollection
        Dim tempCurve As clsDataCurveToField

        ' mono's LAS list selects the row at the pointer's height while the drag runs, so the
        ' pressed field is selected again before its curve is read.
        Me.lstLASVariables.SelectedIndex = DragIndex
        ' Both lists hand over a SelectedObjectCollection, so the data type alone does not tell
        ' the source apart; DragMethod does.
        sourceArray = e.Data.GetData(Me.lstLASVariables.SelectedItems.GetType)


        ' An empty list has no SelectedIndex to insert at, so the items are appended instead.
        If Me.lstGPVariables.Items.Count = 0 Then
            For Each tempCurve In sourceArray
                Me.lstGPVariables.Items.Add(tempCurve.DataCurve)
            Next
        Else
            For Each tempCurve In sourceArray
                ' Insert drag node to target listboxPosition
                Me.lstGPVariables.Items.Insert(Me.lstGPVariables.SelectedIndex, tempCurve.DataCurve)
            Next 'tempCurve
        End If
        ' Writing the field back into its own slot makes the list redraw it without the curve.
        ' The drop does it, as mono's DoDragDrop can return before the drop is handled.
        tempCurve = Me.lstLASVariables.SelectedItem
        tempCurve.DataCurve = Nothing
        Me.lstLASVariables.Items(Me.lstLASVariables.SelectedIndex) = tempCurve

    End Sub

    Private Sub lstGPVariables_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstGPVariables.DragEnter

        If e.Data.GetDataPresent(Me.lstLASVariables.SelectedItems.GetType) Then
            e.Effect = DragDropEffects.Move
        End If

    End Sub

    Private Sub lstGPVariables_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstGPVariables.DragOver

        Dim p As Point
        Dim intIndex As Integer
        Dim intItemHeight As Integer

        ' The GP list accepts drops only while DragMethod is "2to1", that is, during a drag from
        ' the LAS list.
        If Not DragMethod = "2to1" Then
            e.Effect = DragDropEffects.None
        Else
            e.Effect = DragDropEffects.Move

            If Me.lstGPVariables.Items.Count = 0 Then
                Exit Sub
            End If


            p = Me.lstGPVariables.PointToClient(New Point(e.X, e.Y))

            intItemHeight = Me.lstGPVariables.GetItemHeight(0)
            ' This index ignores TopIndex, so it is correct only while the list is scrolled to the
            ' top. It is clamped to the last item.
            intIndex = Fix(p.Y / intItemHeight)
            If intIndex > Me.lstGPVariables.Items.Count - 1 Then intIndex = Me.lstGPVariables.Items.Count - 1
            Me.lstGPVariables.SelectedIndex = intIndex
        End If

    End Sub

    Private Sub lstGPVariables_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstGPVariables.MouseMove
        ' Only a move with the button held starts a drag: mono hands the list another move once
        ' the button is up, while its drag is still running.
        If Not DragMethod = "1to2" Or e.Button <> MouseButtons.Left Then

        Else
            ' Between ListBoxes
            If Not Me.DragBounds.Contains(e.X, e.Y) Then

                ' the mouse was outside the rectangle, so start a drag & drop; the drop removes
                ' the dragged items, as mono's DoDragDrop can return before the drop is handled.
                Me.lstGPVariables.DoDragDrop(lstGPVariables.SelectedItems, DragDropEffects.Move)
                DragMethod = ""

            End If

        End If

    End Sub

    Private Sub lstGPVariables_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstGPVariables.MouseUp
        DragMethod = ""
    End Sub

    ''' <summary>
    ''' A press in a list marks the drag direction; MouseMove starts the drag once the mouse
    ''' leaves DragBounds, the system drag rectangle around the press point.
    ''' </summary>
    Private Sub lstGPVariables_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button <> MouseButtons.Left Then Exit Sub
        DragMethod = "1to2"
        DragBounds = New Rectangle(New Point(e.X - SystemInformation.DragSize.Width \ 2, e.Y - SystemInformation.DragSize.Height \ 2), SystemInformation.DragSize)
    End Sub

    Private Sub lstLASVariables_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button <> MouseButtons.Left Then Exit Sub
        DragMethod = "2to1"
        DragIndex = lstLASVariables.SelectedIndex
        DragBounds = New Rectangle(New Point(e.X - SystemInformation.DragSize.Width \ 2, e.Y - SystemInformation.DragSize.Height \ 2), SystemInformation.DragSize)
    End Sub


    Private Sub lstLASVariables_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstLASVariables.DragDrop
        Dim sourceArray As ListBox.SelectedObjectCollection
        Dim tempCurve As clsDataCurve
        Dim tempField As clsDataCurveToField
        Try
            sourceArray = e.Data.GetData(lstGPVariables.SelectedItems.GetType)
            If sourceArray Is Nothing Then Exit Sub

            For Each tempCurve In sourceArray
                If Not tempCurve Is Nothing Then
                    ' Every dropped curve goes into the same selected field, so with several
                    ' curves only the last one stays.
                    tempField = Me.lstLASVariables.SelectedItem
                    tempField.DataCurve = tempCurve
                    Me.lstLASVariables.Items(Me.lstLASVariables.SelectedIndex) = tempField
                End If
            Next
            ' Added to remove selected items from source listbox. Removing index 0 until the
            ' selection is empty avoids walking a collection that shrinks on every removal.
            Do While Me.lstGPVariables.SelectedItems.Count > 0
                Me.lstGPVariables.Items.Remove(Me.lstGPVariables.SelectedItems(0))
            Loop
            Me.lstLASVariables.ClearSelected()

        Catch ex As Exception
            ModErrorlog.ErrorEvent(ex)
        End Try

    End Sub

    Private Sub lstLASVariables_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstLASVariables.DragEnter

        If e.Data.GetDataPresent(Me.lstGPVariables.SelectedItems.GetType) Then
            e.Effect = DragDropEffects.Move
        End If

    End Sub

    Private Sub lstLASVariables_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstLASVariables.DragOver

        ' Static values keep the hover index and scroll flags between DragOver events.
        Static s_selectedIndex As Integer = 0
        Static s_scrollUp As Boolean = True
        Static s_scrollDown As Boolean = True


        Dim p As Point
        Dim intIndex As Integer
        Dim intItemHeight As Integer

        Dim intRelativeMouseY As Integer

        If DragMethod = "2to1" Then
            e.Effect = DragDropEffects.None
        Else


            p = Me.lstLASVariables.PointToClient(New Point(e.X, e.Y))

            ' ItemHeight: mono's GetItemHeight(0) throws while the list is empty.
            intItemHeight = Me.lstLASVariables.ItemHeight

            intRelativeMouseY = p.Y


            ' These pixel bands sit at the top and bottom edges of the 148-pixel-high list. While
            ' the pointer stays in a band, the flags allow only one jump of 8 items until it
            ' returns to the middle.
            Select Case intRelativeMouseY
                Case -10 To 4
                    'Auto scroll up
                    If s_scrollUp Then
                        s_scrollUp = False
                        s_selectedIndex = s_selectedIndex - 8
                        If s_selectedIndex < 0 Then s_selectedIndex = 0
                        If s_selectedIndex > Me.lstLASVariables.Items.Count - 1 Then s_selectedIndex = Me.lstLASVariables.Items.Count - 1
                        Me.lstLASVariables.SelectedIndex = s_selectedIndex
                    End If

                Case 122 To 140
                    If s_scrollDown Then
                        s_scrollDown = False
                        s_selectedIndex = s_selectedIndex + 8
                        If s_selectedIndex > Me.lstLASVariables.Items.Count - 1 Then
                            s_selectedIndex = Me.lstLASVariables.Items.Count - 1
                        End If

                    End If
                Case Else
                    'between top and bottom, normally
                    s_scrollDown = True
                    s_scrollUp = True


                    ' Row under the pointer: with item height 16, y = 50 and TopIndex 5, the
                    ' result is 3 + 5 = 8. It is clamped to the last item.
                    s_selectedIndex = CInt(Fix(p.Y / intItemHeight)) + Me.lstLASVariables.TopIndex
                    If s_selectedIndex > Me.lstLASVariables.Items.Count - 1 Then s_selectedIndex = Me.lstLASVariables.Items.Count - 1
            End Select

            ' Index 0 is the depth field, so nothing can be dropped onto it; -1 is an empty list.
            If s_selectedIndex <= 0 Then
                'By passing the FileIndex:
                e.Effect = DragDropEffects.None
            Else


                ' A field accepts a drop only while it has no curve, so each field maps to at most
                ' one curve.
                If CType(Me.lstLASVariables.Items(s_selectedIndex), clsDataCurveToField).DataCurve Is Nothing Then
                    Me.lstLASVariables.SelectedIndex = s_selectedIndex
                    e.Effect = DragDropEffects.Move
                Else
                    e.Effect = DragDropEffects.None
                End If
            End If

        End If

    End Sub

    Private Sub lstLASVariables_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstLASVariables.MouseMove

        If Not DragMethod = "2to1" Or e.Button <> MouseButtons.Left Then

        Else
            ' Between ListBoxes
            If Not Me.DragBounds.Contains(e.X, e.Y) Then

                ' the mouse was outside the rectangle, so start a drag & drop; the drop empties
                ' the field.
                Me.lstLASVariables.DoDragDrop(lstLASVariables.SelectedItems, DragDropEffects.Move)
                DragMethod = ""

            End If

        End If

    End Sub

    Private Sub lstLASVariables_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstLASVariables.MouseUp
        DragMethod = ""
    End Sub


    Private Sub btnSelectFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectFile.Click

        Dim result As DialogResult

        result = Me.dlgOpenLAS.ShowDialog()

        If result = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        Me.FileName = Me.dlgOpenLAS.FileName

        If My.Computer.FileSystem.FileExists(FileName) Then

            Try

                ' Bare line feeds become CRLF, the line end that the browser and the import split on.
                Me.FileContent = Replace(Replace(My.Computer.FileSystem.ReadAllText(FileName), vbCrLf, vbLf), vbLf, vbCrLf)
                ' The limit of 250 means the last element holds the whole rest of the file. The
                ' header loops stop before that element, so every section marker must fall within
                ' the first 249 lines.
                Me.FileLines = Split(FileContent, vbCrLf, 250)
                InitBrowserWindow()

            Catch ex As Exception
                ModErrorlog.ErrorEvent(ex)
            End Try
        Else
            'Sorry, invalid file.

        End If

    End Sub


    Private Sub InitBrowserWindow()

        Dim i As Integer, j As Integer
        Dim strPartialContent As System.Text.StringBuilder
        Dim LASField As clsDataCurveToField

        i = 0
        j = 0

        strPartialContent = New System.Text.StringBuilder

        Me.txtVariablePreview.Clear()

        IsLAS20 = False
        IsLAS30 = False

        Delimiter = " "

        If i > UBound(FileLines) - 1 Then Exit Sub

        Do Until (Not FileLines(i).ToUpper.IndexOf("~C") = -1) Or i > UBound(FileLines) - 1


            If Not FileLines(i).ToUpper.IndexOf("NULL") = -1 Then
                ' Null line
                strPartialContent.AppendLine(FileLines(i))
            End If

            If Not FileLines(i).ToUpper.IndexOf("VERS") = -1 Then
                ' Version line

                If Not FileLines(i).IndexOf("2.0") = -1 Then
                    IsLAS20 = True
                ElseIf Not FileLines(i).IndexOf("3.0") = -1 Then
                    IsLAS30 = True
                End If

            End If


            If Not FileLines(i).ToUpper.IndexOf("DLM") = -1 Then

                ' SPACE is tested before TAB and COMMA. Without a DLM line, the delimiter stays a
                ' space.
                If Not FileLines(i).ToUpper.IndexOf("SPACE") = -1 Then
                    Delimiter = " "
                ElseIf Not FileLines(i).ToUpper.IndexOf("TAB") = -1 Then
                    Delimiter = vbTab
                ElseIf Not FileLines(i).ToUpper.IndexOf("COMMA") = -1 Then
                    Delimiter = ","
                End If

            End If

            'Else, maybe we have nulls or wrapping.  don't really care.

            i = i + 1
        Loop

        ' The check fails when no version was found, and also when separate VERS lines set both
        ' flags.
        If IsLAS20 = IsLAS30 Then
            MsgBox("Error: LAS incomplete, coult not detect LAS version.", MsgBoxStyle.Information)
            Exit Sub
        End If

        If i > UBound(FileLines) - 1 Then
            MsgBox("Error: no variables found")
            Exit Sub
        End If

        Me.lstLASVariables.Items.Clear()
        ' Skip the ~C marker line itself.
        i = i + 1
        If i > UBound(FileLines) - 1 Then
            Exit Sub
        End If


        Me.lstLASVariables.DisplayMember = "Field"


        ' Every line in the curve section but blank and comment (#) lines counts towards j, so
        ' FieldIndex is the column position. Only lines with a period after the first character
        ' become fields. For example, "DEPT.M : depth" as the first line gives mnemonic "DEPT"
        ' with FieldIndex 1.
        Do Until (Not FileLines(i).IndexOf("~") = -1) Or i > UBound(FileLines) - 1

            If Not FileLines(i).TrimStart.StartsWith("#") And FileLines(i).Trim <> "" Then
                strPartialContent.AppendLine(FileLines(i))

                j = j + 1
                If FileLines(i).IndexOf(".") > 0 Then
                    LASField = New clsDataCurveToField
                    LASField.FieldIndex = j
                    ' The first curve line is marked as the depth column.
                    If j = 1 Then
                        LASField.Depth = "Depth"
                    Else
                        LASField.Depth = ""
                    End If
                    LASField.Mnemonic = FileLines(i).Substring(0, FileLines(i).IndexOf("."))

                    Me.lstLASVariables.Items.Add(LASField)

                End If


            End If

            i = i + 1
        Loop

        If i > UBound(FileLines) - 1 Then
            Exit Sub
        End If


        Do Until (Not FileLines(i).ToUpper.IndexOf("~A") = -1) Or i > UBound(FileLines) - 1
            i = i + 1
        Loop

        If i > UBound(FileLines) - 1 Then
            Exit Sub
        End If

        If FileLines(i).ToUpper.IndexOf("~A") > -1 Then
            ' StartOfData indexes the 250-way split, but the import receives the whole FileContent
            ' alongside it.
            StartOfData = i + 1
        Else
            StartOfData = -1
        End If

        ' The preview is filled only when the ~A section is reached; earlier exits leave it empty.
        Me.txtVariablePreview.Text = strPartialContent.ToString


    End Sub


    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Import()
    End Sub

    Private Sub Import()

        Dim NumVars As Integer
        Dim NumItems As Integer
        Dim i As Integer
        Dim ListOfCurves() As clsDataCurve
        Dim ListOfFieldIndices() As Integer
        Dim tmpCurve As clsDataCurveToField

        NumItems = Me.lstLASVariables.Items.Count
        NumVars = 0

        If FileName Is Nothing OrElse FileName.Trim = "" Then
            MsgBox("Error: Please select a file to import.", MsgBoxStyle.Information)
            Exit Sub
        End If

        ' The first pass counts the mapped fields so the two arrays can be sized exactly.
        For i = 0 To NumItems - 1
            If Not CType(lstLASVariables.Items(i), clsDataCurveToField).DataCurve Is Nothing Then
                NumVars = NumVars + 1
            End If
        Next i

        If NumVars = 0 Then
            MsgBox("Error: Nothing to import")
            Exit Sub
        End If

        ReDim ListOfCurves(NumVars - 1)
        ReDim ListOfFieldIndices(NumVars - 1)
        NumVars = 0

        For i = 0 To NumItems - 1
            tmpCurve = Me.lstLASVariables.Items(i)
            If Not tmpCurve.DataCurve Is Nothing Then
                ' The arrays run in parallel: curve k is written to field index k, in list order.
                ListOfCurves(NumVars) = tmpCurve.DataCurve
                ListOfFieldIndices(NumVars) = tmpCurve.FieldIndex
                NumVars = NumVars + 1
            End If
        Next

        ModImportASCII.ImportLAS(ListOfCurves, ListOfFieldIndices, Me.FileContent, Me.Delimiter, Me.prgLAS, Me.StartOfData)

    End Sub

    Private Sub InitGPVariablesWindow()
        Dim AllCurves() As clsDataCurve
        Dim Count As Integer

        AllCurves = m_AllTracks.AllDataCurves
        Count = 0

        Me.lstGPVariables.DisplayMember = "DataName"
        Me.lstGPVariables.Items.Clear()


        ' AllCurves must hold a Nothing entry after the last curve, or the index runs past the
        ' array.
        Do Until AllCurves(Count) Is Nothing
            If AllCurves(Count).IsDataNumeric Then
                Me.lstGPVariables.Items.Add(AllCurves(Count))
            End If
            Count = Count + 1
        Loop

    End Sub

    Public WriteOnly Property AllTracks() As clsTrackObject
        Set(ByVal value As clsTrackObject)
            m_AllTracks = value
            ' Setting the tracks rebuilds the GP list, so curves moved out of it earlier reappear.
            InitGPVariablesWindow()
        End Set
    End Property

    Private Sub MyUpdater_Update(ByVal Tracks As clsTrackObject) Handles MyUpdater.Update
        m_AllTracks = Tracks
        InitGPVariablesWindow()
    End Sub

    Public Property Updater() As clsMessages
        Get
            Return MyUpdater
        End Get
        Set(ByVal value As clsMessages)
            MyUpdater = value
        End Set
    End Property

End Class
