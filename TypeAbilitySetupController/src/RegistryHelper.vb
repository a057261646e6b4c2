Imports System.IO
Imports Microsoft.Win32
Public Class RegistryHelper
    ''' <summary>
    ''' Marks the JAWS versions found in the registry as installed, up to the given count
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub GetInstalledJawsVersions(ByVal MaxInstalledVersionCount As Integer)
        Dim CurrentVersionCount As Integer = 0
        Try
            For Each row As DataRow In AppConstants.JawsVersoinDetails.Rows

                Dim Value As String = DirectCast(Registry.GetValue(row("RegKey").ToString, "", "Key Not Found"), String)
                If Not String.IsNullOrEmpty(Value) And Value <> "Key Not Found" Then

                    CurrentVersionCount = CurrentVersionCount + 1
                    If CurrentVersionCount > MaxInstalledVersionCount Then
                        FileLogHelper.ConsolidatedInfoLogEntry("Max. Display Count(" & MaxInstalledVersionCount.ToString() & ") reached for JAWS Installation")
                        Exit For
                    End If

                    row("isInstalled") = True
                    FileLogHelper.ConsolidatedInfoLogEntry("JAWS Installation found for version: " & row("Name").ToString())

                End If

            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Add TypeAbility_unistall.exe path to the windows registry
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub AddInformationToAddRemoveProgram()
        Try

            Dim ApplicationPath As String = Path.Combine(BaseController.ProgramFilesLocation, "TypeAbility_UnInstall.exe")

            FileLogHelper.WriteLogEntry("Creating Registry Entry to add into AddRemove Programs.")

            'Add information into the  Current Version registry into windows programs
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall\TypeAbility", "DisplayName", "TypeAbility" & BaseController.TypeAbilityVersion)
            FileLogHelper.WriteLogEntry("Creating Registry Entry For TypeAbility_UnInstall.exe.")

            'Add information into the  Current Version registry into windows programs
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall\TypeAbility", "UninstallString", ApplicationPath)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Marks the MAGic versions found in the registry as installed, up to the given count
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub GetInstalledMagicVersions(ByVal MaxInstalledVersionCount As Integer)
        Dim CurrentVersionCount As Integer = 0

        Try
            For Each row As DataRow In AppConstants.MagicVersionDetails.Rows

                Dim Value As String = DirectCast(Registry.GetValue(row("RegKey").ToString, "", "Key Not Found"), String)
                If Not String.IsNullOrEmpty(Value) And Value <> "Key Not Found" Then

                    CurrentVersionCount = CurrentVersionCount + 1
                    If CurrentVersionCount > MaxInstalledVersionCount Then
                        FileLogHelper.ConsolidatedInfoLogEntry("Max. Display Count(" & MaxInstalledVersionCount.ToString() & ") reached for MAGic Installation")
                        Exit For
                    End If

                    row("isInstalled") = True
                    FileLogHelper.ConsolidatedInfoLogEntry("MAGic Installation found for version: " & row("Name").ToString())

                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

End Class
