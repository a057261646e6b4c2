' Appends install progress to a text log under the user's roaming ApplicationData folder and
' writes a small INI file of install settings in the same folder. Failures go to the shared
' EventLogger instead of being thrown. The Consolidated methods send one message to the file and
' the event log, and for errors also to AppConstants.ErrorsOccured.
Imports System.IO

Public Class FileLogHelper
    ''' <summary>
    ''' StreamWriter does not create folders, so if this subfolder is missing every write fails and
    ''' only an event log error results.
    ''' </summary>
    Private Shared _logFileName As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "TypeAbilityInstaller", "INSTALL.log")

    ''' <summary>
    ''' Opens, appends one line and closes on each call, so every entry is flushed before the method
    ''' returns.
    ''' </summary>
    Public Shared Sub WriteLogEntry(LogEntry As String)
        Dim streamWriter As StreamWriter = Nothing
        Try
            'open the file in appendmode
            streamWriter = New StreamWriter(_logFileName, True)
            streamWriter.WriteLine(LogEntry)
        Catch ex As Exception
            AppConstants.EventLoggerObj.WriteErrorEntry("FileLogHelper.WriteLogEntry - Exception:" & ex.ToString())
        Finally
            If streamWriter IsNot Nothing Then
                streamWriter.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Writes a batch through one open writer; if an exception occurs midway, Close still flushes
    ''' the earlier lines and the rest are skipped.
    ''' </summary>
    Public Shared Sub WriteLogEntries(LogEntries As List(Of String))
        Dim streamWriter As StreamWriter = Nothing
        Try
            'open the file in appendmode
            streamWriter = New StreamWriter(_logFileName, True)
            For Each LogEntry As String In LogEntries
                streamWriter.WriteLine(LogEntry)
            Next
        Catch ex As Exception
            AppConstants.EventLoggerObj.WriteErrorEntry("FileLogHelper.WriteLogEntries - Exception:" & ex.ToString())
        Finally
            If streamWriter IsNot Nothing Then
                streamWriter.Close()
            End If
        End Try
    End Sub
    Public Shared Sub InitializeLogFile()
        Try
            Dim streamWriter As New StreamWriter(_logFileName, True)
            ' Appends a start marker with the local time; the file is never truncated, so
            ' successive runs accumulate in one log.
            streamWriter.WriteLine("TypeAbility Installation Started " & DateTime.Now.ToString())
            streamWriter.Close()

            AppConstants.EventLoggerObj.WriteInformationEntry("Install.log file initialized successfully")
        Catch ex As Exception
            AppConstants.EventLoggerObj.WriteErrorEntry("FileLogHelper.InitializeLogFile - Exception:" & ex.ToString())
        End Try
    End Sub
    Public Shared Sub WriteTAUserInfoIniFile()
        Dim streamWriter As StreamWriter = Nothing
        Try
            ' False overwrites any previous file, unlike the appending log.
            streamWriter = New StreamWriter(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "TypeAbilityInstaller", "TAUserInfo.ini"), False)
            streamWriter.WriteLine("[Version]")
            streamWriter.WriteLine("Ver=" & BaseController.TypeAbilityVersion)
            streamWriter.WriteLine("[Common]")
            streamWriter.WriteLine("UserData=" & BaseController.UserDataLocation)
            ' A Nothing or empty share path marks a standalone install; otherwise the share path
            ' is written as well.
            If String.IsNullOrEmpty(BaseController.NetworkSharePath) Then
                streamWriter.WriteLine("InstallType=StandAlone")
            Else
                streamWriter.WriteLine("InstallType=Network")
                streamWriter.WriteLine("NetworkData=" & BaseController.NetworkSharePath)
            End If


            streamWriter.WriteLine("ProgramFiles=" & OperatingSystemHelper.GetProgramFileLocation())
            streamWriter.WriteLine("[User Grade]")
            ' ToLower makes the comparison case-insensitive; only the matching mode writes
            ' MAGUser, and every other value writes User.
            If AppConstants.InstallationType.ToLower() = "magic" Then
                streamWriter.WriteLine("MAGUser = " & BaseController.DecodedRegistrationNumber)
                AppConstants.EventLoggerObj.WriteInformationEntry("MAGic installation so Writing MAGUser Key")
            Else
                streamWriter.WriteLine("User = " & BaseController.DecodedRegistrationNumber)
                AppConstants.EventLoggerObj.WriteInformationEntry("JAWS installation so Writing User Key")
            End If


            ' Closing here flushes the file before the success message; the Close in Finally then
            ' has no further effect.
            streamWriter.Close()

            AppConstants.EventLoggerObj.WriteInformationEntry("TAUserInfo.ini file created successfully")
        Catch ex As Exception
            AppConstants.EventLoggerObj.WriteErrorEntry("FileLogHelper.WriteTAUserInfoIniFile - Exception:" & ex.ToString())
        Finally
            If streamWriter IsNot Nothing Then
                streamWriter.Close()
            End If
        End Try
    End Sub
    Public Shared Sub ConsolidatedInfoLogEntry(LogEntry As String)
        WriteLogEntry(LogEntry)
        AppConstants.EventLoggerObj.WriteInformationEntry(LogEntry)
    End Sub
    Public Shared Sub ConsolidatedErrorLogEntry(LogEntry As String)
        WriteLogEntry(LogEntry)
        AppConstants.EventLoggerObj.WriteErrorEntry(LogEntry)
        ' Errors are also kept in the shared list so they can be reported after the install;
        ' WriteLogEntry catches its own failures, so the event log and the list still receive the
        ' entry.
        AppConstants.ErrorsOccured.Add(LogEntry)
    End Sub

End Class
