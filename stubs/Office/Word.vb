' Stand-in for Microsoft.Office.Interop.Word: Word is a host program that can't be had here.
' A document is a text file: a line holding tabs is a table row, and rows in a row make a table;
' other lines are paragraphs. Positions of a range count table cells through the document.
' Each call that only shows or hides Word says on the console what it was given.
Namespace Microsoft.Office.Interop.Word

    Public Enum WdAlertLevel
        wdAlertsNone = 0
    End Enum

    Public Enum WdWindowState
        wdWindowStateMinimize = 2
    End Enum

    Public Enum WdParagraphAlignment
        wdAlignParagraphRight = 2
    End Enum

    Public Class Application
        Private m_Documents As New Documents
        Private m_Visible As Boolean
        Private m_DisplayAlerts As WdAlertLevel
        Private m_WindowState As WdWindowState
        Private m_ScreenUpdating As Boolean

        Public ReadOnly Property Documents() As Documents
            Get
                Return m_Documents
            End Get
        End Property

        Public Property Visible() As Boolean
            Get
                Return m_Visible
            End Get
            Set(ByVal value As Boolean)
                m_Visible = value
                Console.WriteLine("Word stand-in: Visible = " & value.ToString)
            End Set
        End Property

        Public Property DisplayAlerts() As WdAlertLevel
            Get
                Return m_DisplayAlerts
            End Get
            Set(ByVal value As WdAlertLevel)
                m_DisplayAlerts = value
                Console.WriteLine("Word stand-in: DisplayAlerts = " & value.ToString)
            End Set
        End Property

        Public Property WindowState() As WdWindowState
            Get
                Return m_WindowState
            End Get
            Set(ByVal value As WdWindowState)
                m_WindowState = value
                Console.WriteLine("Word stand-in: WindowState = " & value.ToString)
            End Set
        End Property

        Public Property ScreenUpdating() As Boolean
            Get
                Return m_ScreenUpdating
            End Get
            Set(ByVal value As Boolean)
                m_ScreenUpdating = value
            End Set
        End Property

        ''' <summary>
        ''' Does nothing in this stub, whereas Word's ScreenRefresh redraws the screen once even
        ''' while ScreenUpdating is off.
        ''' </summary>
        Public Sub ScreenRefresh()
        End Sub

        Public Sub Activate()
            Console.WriteLine("Word stand-in: Activate")
        End Sub

        Public Sub Quit()
            Console.WriteLine("Word stand-in: Quit")
        End Sub
    End Class

    Public Class ApplicationClass
        Inherits Application
    End Class

    Public Class Documents
        Public Function Open(ByVal FileName As Object) As Document
            Dim Doc As New Document(CStr(FileName))
            Console.WriteLine("Word stand-in: opened " & CStr(FileName))
            Return Doc
        End Function
    End Class

    Public Class Document
        ' Each block is a paragraph (String) or a Table, in the order of the file.
        Private m_Blocks As New List(Of Object)
        Private m_Tables As New Tables
        Private m_ActiveWindow As New Window

        Public Sub New(ByVal FileName As String)
            Dim CurrentTable As Table = Nothing
            For Each Line As String In IO.File.ReadAllLines(FileName)
                If Line.Contains(vbTab) Then
                    If CurrentTable Is Nothing Then
                        CurrentTable = New Table(Me)
                        m_Blocks.Add(CurrentTable)
                        m_Tables.Add(CurrentTable)
                    End If
                    CurrentTable.AddRow(Line.Split(CChar(vbTab)))
                Else
                    CurrentTable = Nothing
                    m_Blocks.Add(Line)
                End If
            Next
        End Sub

        Public ReadOnly Property Tables() As Tables
            Get
                Return m_Tables
            End Get
        End Property

        Public ReadOnly Property ActiveWindow() As Window
            Get
                Return m_ActiveWindow
            End Get
        End Property

        Public Function Range(ByVal Start As Integer, ByVal [End] As Integer) As Range
            Return New Range(Me, Start, [End])
        End Function

        ''' <summary>
        ''' The cells of the document in order, the position of each being its index.
        ''' </summary>
        Friend Function AllCells() As List(Of Cell)
            Dim Cells As New List(Of Cell)
            For Each Tbl As Table In m_Tables
                For Each Row As Row In Tbl.Rows
                    Cells.AddRange(Row.Cells)
                Next
            Next
            Return Cells
        End Function

        ''' <summary>
        ''' An empty body here; Word's Document.Activate makes this document the active one.
        ''' </summary>
        Public Sub Activate()
        End Sub

        ''' <summary>
        ''' An empty body, so tracked revisions stay as they are in this stub, while Word accepts
        ''' every tracked change in the document.
        ''' </summary>
        Public Sub AcceptAllRevisions()
        End Sub

        Public Sub SaveAs(ByVal FileName As Object)
            Dim Text As New Text.StringBuilder
            For Each Block As Object In m_Blocks
                If TypeOf Block Is Table Then
                    For Each Row As Row In CType(Block, Table).Rows
                        Text.AppendLine(String.Join(vbTab, Row.Cells.ConvertAll(Function(C As Cell) C.Text).ToArray))
                    Next
                Else
                    Text.AppendLine(CStr(Block))
                End If
            Next
            IO.File.WriteAllText(CStr(FileName), Text.ToString)
            Console.WriteLine("Word stand-in: saved " & CStr(FileName))
        End Sub

        ''' <summary>
        ''' SaveChanges is ignored and nothing is written or released; Word's Close saves or
        ''' discards the changes as SaveChanges says and then closes the document.
        ''' </summary>
        Public Sub Close(ByVal SaveChanges As Object)
            Console.WriteLine("Word stand-in: closed")
        End Sub
    End Class

    Public Class Tables
        Inherits List(Of Table)

        Public Shadows Function Item(ByVal Index As Integer) As Table
            Return Me(Index - 1)
        End Function
    End Class

    Public Class Table
        Private m_Document As Document
        Private m_Rows As New Rows(Me)

        Friend Sub New(ByVal Doc As Document)
            m_Document = Doc
        End Sub

        Friend ReadOnly Property Document() As Document
            Get
                Return m_Document
            End Get
        End Property

        Friend Sub AddRow(ByVal Texts() As String)
            Dim NewRow As New Row(Me)
            For Each Text As String In Texts
                NewRow.Cells.Add(New Cell(NewRow, Text))
            Next
            m_Rows.Insert(m_Rows.Count, NewRow)
        End Sub

        Public ReadOnly Property Rows() As Rows
            Get
                Return m_Rows
            End Get
        End Property

        Public Function Cell(ByVal Row As Integer, ByVal Column As Integer) As Cell
            Return m_Rows.Item(Row).Cells(Column - 1)
        End Function
    End Class

    Public Class Rows
        Inherits List(Of Row)
        Private m_Table As Table

        Friend Sub New(ByVal Tbl As Table)
            m_Table = Tbl
        End Sub

        Public Shadows Function Item(ByVal Index As Integer) As Row
            Return Me(Index - 1)
        End Function

        ''' <summary>
        ''' Appends an empty row with as many cells as the last one.
        ''' </summary>
        Public Shadows Function Add() As Row
            Dim Texts(Me(Count - 1).Cells.Count - 1) As String
            For i As Integer = 0 To Texts.Length - 1
                Texts(i) = ""
            Next
            m_Table.AddRow(Texts)
            Return Me(Count - 1)
        End Function
    End Class

    Public Class Row
        Private m_Table As Table
        Public ReadOnly Cells As New List(Of Cell)

        Friend Sub New(ByVal Tbl As Table)
            m_Table = Tbl
        End Sub

        Friend ReadOnly Property Table() As Table
            Get
                Return m_Table
            End Get
        End Property

        Public ReadOnly Property Range() As Range
            Get
                Return New Range(m_Table.Document, Cells(0).Range.Start, Cells(Cells.Count - 1).Range.End)
            End Get
        End Property
    End Class

    Public Class Cell
        Private m_Row As Row
        Public Text As String

        Friend Sub New(ByVal ParentRow As Row, ByVal CellText As String)
            m_Row = ParentRow
            Text = CellText
        End Sub

        Friend ReadOnly Property Row() As Row
            Get
                Return m_Row
            End Get
        End Property

        Public ReadOnly Property Range() As Range
            Get
                Dim Doc As Document = m_Row.Table.Document
                Dim Position As Integer = Doc.AllCells.IndexOf(Me)
                Return New Range(Doc, Position, Position + 1)
            End Get
        End Property
    End Class

    Public Class Range
        Private m_Document As Document
        Private m_ParagraphFormat As New ParagraphFormat
        Public Start As Integer
        Public [End] As Integer

        Friend Sub New(ByVal Doc As Document, ByVal StartPosition As Integer, ByVal EndPosition As Integer)
            m_Document = Doc
            Start = StartPosition
            [End] = EndPosition
        End Sub

        ''' <summary>
        ''' Each Range gets its own ParagraphFormat, so an alignment set here reaches no paragraph
        ''' and SaveAs never writes it, unlike Word, where it formats the paragraphs of the range.
        ''' </summary>
        Public ReadOnly Property ParagraphFormat() As ParagraphFormat
            Get
                Return m_ParagraphFormat
            End Get
        End Property

        ''' <summary>
        ''' Does nothing in this stub; Word's Select makes the range the current selection.
        ''' </summary>
        Public Sub [Select]()
        End Sub

        ''' <summary>
        ''' Pastes the clipboard's tab-separated lines into the table cell by cell, from the cell
        ''' at Start, each line one row down from the same column, as Word pastes into a table.
        ''' </summary>
        Public Sub Paste()
            Dim Cells As List(Of Cell) = m_Document.AllCells
            Dim First As Cell = Cells(Start)
            Dim Tbl As Table = First.Row.Table
            Dim RowIndex As Integer = Tbl.Rows.IndexOf(First.Row)
            Dim Column As Integer = First.Row.Cells.IndexOf(First)
            For Each Line As String In Windows.Forms.Clipboard.GetText.Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
                If RowIndex >= Tbl.Rows.Count Then Exit For
                Dim Texts() As String = Line.Split(CChar(vbTab))
                For i As Integer = 0 To Texts.Length - 1
                    If Column + i < Tbl.Rows(RowIndex).Cells.Count Then Tbl.Rows(RowIndex).Cells(Column + i).Text = Texts(i)
                Next
                RowIndex += 1
            Next
        End Sub
    End Class

    Public Class ParagraphFormat
        Private m_Alignment As WdParagraphAlignment

        Public Property Alignment() As WdParagraphAlignment
            Get
                Return m_Alignment
            End Get
            Set(ByVal value As WdParagraphAlignment)
                m_Alignment = value
                Console.WriteLine("Word stand-in: Alignment = " & value.ToString)
            End Set
        End Property
    End Class

    Public Class Window
        Public ReadOnly View As New View
    End Class

    Public Class View
        Public ReadOnly Zoom As New Zoom
    End Class

    Public Class Zoom
        Private m_Percentage As Integer

        Public Property Percentage() As Integer
            Get
                Return m_Percentage
            End Get
            Set(ByVal value As Integer)
                m_Percentage = value
                Console.WriteLine("Word stand-in: Zoom = " & value.ToString)
            End Set
        End Property
    End Class

End Namespace
