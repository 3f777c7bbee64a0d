''' <summary>
''' Message types that clsLog.AddLog writes to the event log; the values are EventLogEntryType's.
''' </summary>
Public Class clsDesc

    Public Enum msgtype
        [Error] = EventLogEntryType.Error
        Warning = EventLogEntryType.Warning
        Information = EventLogEntryType.Information
    End Enum

End Class
