' Stand-in for Microsoft.Office.Interop.Excel: Excel is a host program that can't be had here.
' It opens the workbook file it is given and says on the console what it was asked to do.
Namespace Microsoft.Office.Interop.Excel

    Public Class Application
        Private m_Workbooks As New Workbooks
        Private m_Visible As Boolean

        Public ReadOnly Property Workbooks() As Workbooks
            Get
                Return m_Workbooks
            End Get
        End Property

        Public Property Visible() As Boolean
            Get
                Return m_Visible
            End Get
            Set(ByVal value As Boolean)
                m_Visible = value
                Console.WriteLine("Excel stand-in: Visible = " & value.ToString)
            End Set
        End Property
    End Class

    Public Class Workbooks
        ''' <summary>
        ''' Reads the file, as Excel would, so a missing file fails here.
        ''' </summary>
        Public Function Open(ByVal Filename As String) As Workbook
            Dim Book As New Workbook
            Book.FullName = Filename
            Book.Content = IO.File.ReadAllText(Filename)
            Console.WriteLine("Excel stand-in: opened " & Filename)
            Return Book
        End Function
    End Class

    Public Class Workbook
        Public FullName As String
        Public Content As String
    End Class

End Namespace
