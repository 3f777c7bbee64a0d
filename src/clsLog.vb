#Region "clsLog"

#Region "Imports "
#End Region
Public Class clsLog

    Dim log As New EventLog()
    Dim m_strlog As String
    Dim m_uselog As Boolean


    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Logging stays off until this is called with True; AddLog writes nothing while m_uselog is
    ''' False.
    ''' </summary>
    Public Sub IncludeErrorLog(ByVal value As Boolean)

        m_uselog = value

    End Sub

    Public Sub AddLog(ByVal strlog As String, ByVal type As clsDesc.msgtype, _
                                    ByVal strdesc As String, ByVal ex As Exception)

        Try

            'strlog is the log label in the event viewer
            If m_uselog = True Then

                ' A missing source is registered under a log of the same name, so strlog serves as
                ' both source and log name. Any error here or while writing is swallowed by the
                ' empty Catch.
                If Not EventLog.SourceExists(strlog) Then
                    EventLog.CreateEventSource(strlog, strlog)
                End If
                log.Source = strlog

                'Write in windows eventlogger
                'Message and message type
                log.WriteEntry(strdesc, CType(type, EventLogEntryType))
            End If

        Catch obex As Exception

        End Try

    End Sub

End Class
#End Region
