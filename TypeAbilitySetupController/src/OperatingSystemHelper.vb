Imports System.IO

Public Class OperatingSystemHelper

    ''' <summary>
    ''' Collect all System variable information into the BaseController and the debug log
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Function GetSystemVariables() As List(Of String)
        'Create the list of string message to log entry
        Dim DebugInfo As New List(Of String)
        DebugInfo.Add("Getting Operating System Details")

        Try
            'Get the details of 64 bit OS system or not
            BaseController.isOperatingSystem64Bit = Environment.Is64BitOperatingSystem
            DebugInfo.Add("isOperatingSystem64Bit: " & BaseController.isOperatingSystem64Bit.ToString())

            BaseController.LoggedInUserName = Environment.UserName
            DebugInfo.Add("LoggedInUserName: " & BaseController.LoggedInUserName)

            'Get the OS version
            BaseController.OSVersion = GetOperatingSystemVersion()
            DebugInfo.Add("OSVersion: " & BaseController.OSVersion)

            'Get the Program files location
            BaseController.ProgramFilesLocation = Path.Combine(GetProgramFileLocation(), "ElveRix", "TypeAbility")
            DebugInfo.Add("ProgramFilesLocation: " & BaseController.ProgramFilesLocation)

            'Get the common application data location 
            BaseController.CommonApplicationDataLocation = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ElveRix", "TypeAbility")
            DebugInfo.Add("CommonApplicationDataLocation: " & BaseController.CommonApplicationDataLocation)

            'Get the user application data location
            BaseController.UserDataLocation = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "ElveRix", "TypeAbility")
            DebugInfo.Add("UserDataLocation: " & BaseController.UserDataLocation)

            'Get Only the UserDataLocation
            BaseController.UserDataLocationOnly = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
            DebugInfo.Add("UserDataLocationOnly: " & BaseController.UserDataLocationOnly)

            'Get Only the LocalApplicationDataLocation
            BaseController.LocalApplicationDataLocation = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
            DebugInfo.Add("LocalApplicationDataLocation: " & BaseController.LocalApplicationDataLocation)

            'Get Only the CommonApplicationDataLocationOnly
            BaseController.CommonApplicationDataLocationOnly = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
            DebugInfo.Add("CommonApplicationDataLocationOnly: " & BaseController.CommonApplicationDataLocationOnly)

            BaseController.ProgramFilesYesAccessibilityLocation = Path.Combine(GetProgramFileLocation(), "ElveRix")

            'Set the OsSystemFolerLocation
            If BaseController.isOperatingSystem64Bit Then
                BaseController.OsSystemFolderLocation = Environment.GetFolderPath(Environment.SpecialFolder.SystemX86)
            Else
                BaseController.OsSystemFolderLocation = Environment.GetFolderPath(Environment.SpecialFolder.System)
            End If

        Catch ex As Exception
            DebugInfo.Add("GetSystemVariables() Exception: " & ex.ToString())
            AppConstants.EventLoggerObj.WriteErrorEntry("GetSystemVariables() Exception: " & ex.ToString())
        End Try
        FileLogHelper.WriteLogEntries(DebugInfo)
        Return DebugInfo
    End Function

    ''' <summary>
    ''' This function is used to Get the Program file location
    ''' </summary>
    ''' <returns>Returns a string message value of Program file location</returns>
    ''' <remarks>Returns the 32-bit Program Files folder on 64-bit systems</remarks>
    Public Shared Function GetProgramFileLocation() As String
        If BaseController.isOperatingSystem64Bit Then
            Return Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86)
        Else
            Return Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
        End If
    End Function

    ''' <summary>
    ''' Get a user-friendly OS name.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function GetOperatingSystemVersion() As String
        Dim osInfo As OperatingSystem = System.Environment.OSVersion
        Dim vs As Version = osInfo.Version
        Dim osName As String = ""
        Dim sServicePack As String = ""

        If osInfo.Platform = PlatformID.Win32Windows Then
            ' Windows 95 is internal v4.0
            ' Windows 98 is internal v4.10
            ' Windows Me is internal v4.90

            Select Case vs.Minor
                Case 0
                    osName = "95"

                Case 10
                    sServicePack = vs.Revision.ToString
                    If sServicePack = "2222A" Then
                        osName = "98SE"
                    Else
                        osName = "98"
                    End If

                Case 90
                    osName = "Me"

            End Select

        ElseIf osInfo.Platform = PlatformID.Win32NT Then

            ' Windows NT 4.0 is internal v4.0
            ' Windows 2000 is internal v5.0
            ' Windows XP is internal v5.1
            ' Windows Vista is internal v6.0

            Select Case vs.Major
                Case 3 : osName = "NT 3.51" 'Windows NT (major=3,minor=51)
                Case 4 : osName = "NT 4.0" 'Windows NT (major=4,minor=0)

                Case 5 'Windows XP or Windows 2000
                    If vs.Minor = 0 Then : osName = "2000" : Else : osName = "XP" : End If

                Case 6
                    ' Windows Vista, Windows 7, Windows 8 or Windows 8.1
                    Select Case vs.Minor
                        Case 0
                            'Windows Vista or Windows 2008
                            osName = "Vista"

                        Case 1 'Windows 7 or Windows 2008 R2
                            osName = "7"

                        Case 2 'Windows 8 or Windows 2012
                            osName = "8"

                        Case 3 'Windows 8.1 or Windows 2012 R2
                            osName = "8.1"

                    End Select

                Case 10 'Windows 10
                    osName = "10"

            End Select

        End If

        Return osName

    End Function
End Class
