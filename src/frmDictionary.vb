' Maintains a dictionary of short forms and their long forms, kept in GP.dic beside the
' application. On load, the file is parsed into ListBox1 as "key,value" lines, while TextBox1's
' autocomplete source collects the keys and doubles as the duplicate check for adding, editing and
' deleting. Typing in TextBox1 selects the first matching entry. Clicking a row overlays TextBox2
' on it, and double-clicking that box commits an edit. Closing writes the list back only when the
' Exit button set SaveData first.
Imports System.Text.RegularExpressions
Imports System
Imports System.Text
Imports Microsoft.VisualBasic.FileIO

Public Class frmDictionary

    ''' <summary>
    ''' Read by SaveDictionary during FormClosing; only btnExit sets it True, so every other way of
    ''' closing leaves it False and skips the save.
    ''' </summary>
    Private SaveData As Boolean

    Private Sub ListBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListBox1.MouseUp
        DisplayEditBox()
    End Sub

    Private Sub DisplayEditBox()
        If ListBox1.SelectedIndex < 0 Then Exit Sub
        ' GetItemRectangle gives coordinates relative to the list's client area, which is why
        ' TextBox2 is reparented into ListBox1 below so the same numbers place it over the row.
        Dim BoxBounds As Rectangle = ListBox1.GetItemRectangle(ListBox1.SelectedIndex)

        TextBox2.Font = New Font("Courier New", 8)
        TextBox2.MinimumSize = New Size(BoxBounds.Width, CInt(BoxBounds.Height * 0.5))

        TextBox2.Parent = ListBox1
        TextBox2.Left = BoxBounds.Left
        TextBox2.Top = BoxBounds.Top - 2
        TextBox2.Width = BoxBounds.Width
        TextBox2.Visible = True
        TextBox2.Text = ListBox1.Items(ListBox1.SelectedIndex).ToString
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        AddEntry()
    End Sub

    Private Sub AddEntry()
        If NoGood(txtAdd) Then Exit Sub
        If NoGood(txtLongHand) Then Exit Sub

        ' An existing short form is ignored here rather than added twice.
        If TextBox1.AutoCompleteCustomSource.Contains(txtAdd.Text.Trim) Then
            Exit Sub
        End If

        ' Stored in the same key,value shape that SaveDictionary writes and LoadDictionary splits
        ' apart again.
        ListBox1.Items.Add(txtAdd.Text.Trim + "," + txtLongHand.Text.Trim)
        TextBox1.AutoCompleteCustomSource.Add(txtAdd.Text.Trim)
    End Sub

    Private Function NoGood(ByVal txt As TextBox) As Boolean
        ' Tag supplies the field's display name for both messages.
        If txt.Text.Trim = "" Then
            MsgBox(txt.Tag.ToString + " cannot be blank")

            Return True
        End If

        If ContainsIllegalText(txt.Text) Then
            MsgBox(txt.Tag.ToString + " cannot contain 0-9 % . , # () \ : ; ! ? - ")
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Returns the number of matches, and callers test it in an If, where any nonzero count acts as
    ''' True; for example "a.b" has one match, the period.
    ''' </summary>
    Private Function ContainsIllegalText(ByVal txt As String) As Integer
        Dim pattern = "[0-9%#(),\.\\:;\-\?!]"
        Dim r = New Regex(pattern)
        Dim matches As MatchCollection = r.Matches(txt)

        Return matches.Count
    End Function

    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        DeleteEntry()
    End Sub

    Private Sub DeleteEntry()
        If ListBox1.SelectedIndex < 0 Then Exit Sub
        Dim EntryString As String = ListBox1.Items(ListBox1.SelectedIndex).ToString
        ListBox1.Items.RemoveAt(ListBox1.SelectedIndex)

        Dim EntryArray() As String
        ' Only the key part is needed to drop the entry from the autocomplete list.
        EntryArray = EntryString.Split(","c) 'split string into array

        TextBox1.AutoCompleteCustomSource.Remove(EntryArray(0))
        ' Clearing TextBox1 raises TextChanged, so FindEntry runs and resets the selection.
        TextBox1.Text = ""

        TextBox2.Visible = False
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        SaveData = True
        Me.Close()
    End Sub

    Private Sub TextBox2_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox2.MouseDoubleClick
        EditEntry()
    End Sub

    Private Sub EditEntry()
        If TextBox2.Text.Trim = "" Then
            TextBox2.Visible = False
            Exit Sub
        End If

        Dim txtToChange As String = TextBox2.Text.Trim
        If Not txtToChange.Contains(",") Then
            MsgBox("must contain a comma (,)")
            Exit Sub
        End If

        Dim Array() As String 'create array
        Array = txtToChange.Split(","c) 'split string into array

        ' UBound is the last index, so "a,b" gives 1 and passes, while "a,b,c" gives 2 and is
        ' rejected.
        If UBound(Array) > 1 Then
            MsgBox("Only 1 comma allowed")
            Exit Sub
        End If

        If Array(0).Trim = "" Then
            MsgBox("Requires first argument before a comma")
            Exit Sub
        End If

        If Array(1).Trim = "" Then
            MsgBox("Requires second argument after a comma")
            Exit Sub
        End If

        Dim iter As Integer
        For iter = 0 To 1
            If ContainsIllegalText(Array(iter)) Then
                MsgBox(Array(iter) + " cannot contain 0-9 % , # () \ : ; ! ? - spc")
                Exit Sub
            End If
        Next

        Dim EntryString As String = ListBox1.Items(ListBox1.SelectedIndex).ToString
        Dim VerifyArray() As String
        VerifyArray = EntryString.Split(","c) 'split string into array

        ' The key must stay the same, so an edit can only change the long form; to change a key
        ' the user must add a new entry.
        If Array(0).Trim <> VerifyArray(0).Trim Then
            MsgBox("Cannot edit this item. Illegal item, first argument must match '" + VerifyArray(0).Trim + "'" + vbCrLf + _
                   "Otherwise use 'ADD'")
            Exit Sub
        End If

        ' The updated text is appended at the end of the list, and setting Sorted below puts it
        ' back in order.
        ListBox1.Items.RemoveAt(ListBox1.SelectedIndex)
        ListBox1.Items.Add(Array(0).Trim + "," + Array(1).Trim)
        TextBox1.AutoCompleteCustomSource.Remove(VerifyArray(0).Trim)
        TextBox1.AutoCompleteCustomSource.Add(Array(0).Trim)

        TextBox2.Visible = False

        ListBox1.Sorted = True
    End Sub


    Private Sub SaveDictionary()
        Try
            Dim MyBuilder As New StringBuilder
            If SaveData = False Then
                Exit Sub
            End If

            For Each Entry In ListBox1.Items
                MyBuilder.AppendLine(Entry.ToString)
            Next

            ' Each entry becomes one line, and the file is overwritten rather than appended to.
            My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath + "\GP.dic", MyBuilder.ToString, False)
        Catch ex As Exception
            ErrorEvent(ex)
        End Try

    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        FindEntry()
    End Sub

    Private Sub FindEntry()
        Dim IndexFound As Integer
        Dim SearchString As String

        SearchString = TextBox1.Text
        TextBox2.Visible = False

        ' FindString matches the first item that starts with the text, ignoring case; with no
        ' match it returns -1, which clears the selection.
        IndexFound = ListBox1.FindString(SearchString)
        ListBox1.SelectedIndex = IndexFound
    End Sub

    Private Sub LoadDictionary()
        Try
            ' Keys gather in a fresh collection that is assigned to TextBox1 only after the whole
            ' file is read; it also rejects repeated keys, so the first row with a given key wins.
            Dim MyAutoCollection1 As New AutoCompleteStringCollection
            Using parser As New TextFieldParser(My.Application.Info.DirectoryPath + "\GP.dic")
            Dim EntryArray() As String

            parser.TextFieldType = FieldType.Delimited
            parser.SetDelimiters(",")
            TextBox1.AutoCompleteCustomSource.Clear()
            ListBox1.Items.Clear()
            ListBox1.BeginUpdate()

            While Not parser.EndOfData
                'Process row
                Try
                    ' A row the parser cannot read raises MalformedLineException, which the empty
                    ' catch swallows, so only that row is skipped.
                    EntryArray = parser.ReadFields()

                    ' Rows with a single field are skipped, and fields after the second are
                    ' dropped, so "a,b,c" loads as "a,b".
                    If EntryArray.Length > 1 AndAlso Not MyAutoCollection1.Contains(EntryArray(0).Trim) Then
                        ListBox1.Items.Add(EntryArray(0).Trim + "," + EntryArray(1).Trim)
                        MyAutoCollection1.Add(EntryArray(0).Trim)
                    End If

                Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                End Try
            End While
            parser.Close()
            End Using
            TextBox1.AutoCompleteCustomSource = MyAutoCollection1
            ListBox1.EndUpdate()

        Catch ex As Exception
            ErrorEvent(ex)
        End Try
    End Sub

    Private Sub frmDictionary_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every close, but SaveDictionary returns early unless SaveData is True.
        SaveDictionary()
    End Sub

    Private Sub frmDictionary_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadDictionary()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        SaveData = False
        Me.Close()
    End Sub
End Class
