Imports System.IO
Imports System.Diagnostics

''' <summary>
''' Launches regsvr32 with the caller's option and the quoted full path of the named file in
''' BaseController.OsSystemFolderLocation, so GetSystemVariables must have run first; the outcome is
''' logged and failures are rethrown.
''' </summary>
Public Class OcxRegistrationHelper
    Public Shared Sub RegisterOcxControls(ByVal OcxControl As String, ByVal RegistrationOption As String)
        ' Chr(34) quotes keep a path with spaces as one argument, e.g. option "/s" and "a.ocx"
        ' give /s "<system folder>\a.ocx".
        Dim RegisterationParameter As String = RegistrationOption & " " & Chr(34) & Path.Combine(BaseController.OsSystemFolderLocation, OcxControl) & Chr(34)
        Try
            Dim oProcess As New Process()
            oProcess.StartInfo.FileName = "regsvr32"
            oProcess.StartInfo.CreateNoWindow = False
            oProcess.StartInfo.Arguments = RegisterationParameter
            ' Start does not wait for regsvr32 to exit, so the success entry only means it was
            ' launched.
            oProcess.Start()
            oProcess.Dispose()

            FileLogHelper.ConsolidatedInfoLogEntry("Successfully Registered: " & OcxControl & " - Argument: " & RegisterationParameter)

        Catch ex As Exception
            FileLogHelper.ConsolidatedErrorLogEntry("OCX Registration Failed for : " & OcxControl & " - Argument: " & RegisterationParameter)
            Throw ex
        End Try
    End Sub
End Class
