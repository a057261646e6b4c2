' Wraps a Windows EventLog whose source and verbosity come from app settings;
' InitializeEventLogger must run before any entry is written.
Imports System.Configuration
Imports System.Diagnostics
Public Class EventLogger
    Private _EventLogger As EventLog
    Private _EventLoggerMode As String

    Public Sub InitializeEventLogger()
        _EventLoggerMode = ConfigurationManager.AppSettings("EventLoggingMode")
        _EventLogger = New EventLog()
        _EventLogger.Source = ConfigurationManager.AppSettings("EventLogSourceName")
    End Sub
    Public Sub WriteInformationEntry(Message As String)
        ' Mode "Informative" writes all three kinds and "None" writes none; any other value,
        ' including a missing setting, writes only errors and warnings.
        If _EventLoggerMode = "Informative" Then
            _EventLogger.WriteEntry(Message, EventLogEntryType.Information)
        End If
    End Sub
    Public Sub WriteErrorEntry(Message As String)
        If _EventLoggerMode <> "None" Then
            _EventLogger.WriteEntry(Message, EventLogEntryType.[Error])
        End If
    End Sub
    Public Sub WriteWarningEntry(Message As String)
        If _EventLoggerMode <> "None" Then
            _EventLogger.WriteEntry(Message, EventLogEntryType.Warning)
        End If
    End Sub
End Class
