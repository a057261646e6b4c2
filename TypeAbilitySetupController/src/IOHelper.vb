Imports System.IO
Imports System.Security.AccessControl
Imports System.Security.Principal
Imports System.Configuration
Imports IWshRuntimeLibrary
Imports System.Diagnostics

Public Class IOHelper
    ''' <summary>
    ''' This function is used to create folders if it does not exists
    ''' </summary>
    ''' <param name="DirectoryPath">Directory Path</param>
    ''' <remarks></remarks>
    Public Shared Sub CreateDirectory(ByVal DirectoryPath As String)

        'Create the required folders if it does not exists
        If Not Directory.Exists(DirectoryPath) Then
            Directory.CreateDirectory(DirectoryPath)
            FileLogHelper.ConsolidatedInfoLogEntry("Created folder: " & DirectoryPath)
        End If

    End Sub

    ''' <summary>
    '''  This function used to launch wordpad text files
    ''' </summary>
    ''' <param name="TextFilePath">Text File Path</param>
    ''' <remarks></remarks>
    Public Shared Sub LaunchWordPad(ByVal TextFilePath As String)
        Dim sFile as String ="""" & TextFilePath & """"
        Try
            'First attempt to open the file in Wordpad directly.
            Process.Start("wordpad.exe", sFile)
        Catch ex As Exception
            'If it fails, open the file with its regular file association....
            Process.Start(sFile )
        End Try
    End Sub

    ''' <summary>
    ''' This function is used to create application shortcuts on all users desktop
    ''' </summary>
    ''' <param name="AppName">Application Name</param>
    ''' <param name="AppLink">Application Link</param>
    ''' <remarks></remarks>
    Public Shared Sub CreateShortcutToDesktop(ByVal AppName As String, ByVal AppLink As String)
        Dim CommonDesktopFolderPath As String = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)

        Using writer As StreamWriter = New StreamWriter(CommonDesktopFolderPath & "\" & AppName & ".url")
            writer.WriteLine("[InternetShortcut]")
            writer.WriteLine("URL=file:///" & AppLink)
            writer.WriteLine("IconIndex=0")

            Dim Icon As String = AppLink.Replace("\"c, "/"c)
            writer.WriteLine("IconFile=" & Icon)
            writer.Flush()
        End Using

        FileLogHelper.ConsolidatedInfoLogEntry("Created Shortcut: " & AppName)
    End Sub

    ''' <summary>
    ''' This function grants everyone full control on the common application data folders
    ''' </summary>
    ''' <remarks>Sets the permission on the company folder and on the TypeAbility folder beneath it</remarks>
    Public Shared Sub GrantProgramDataAccessPermission()
        Dim WorldID As SecurityIdentifier
        Dim CommonAppdataFilePath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ElveRix")
        Dim DirectorySecurity As Security.AccessControl.DirectorySecurity = Directory.GetAccessControl(CommonAppdataFilePath)
        WorldID = New SecurityIdentifier(WellKnownSidType.WorldSid, Nothing)

        'Set Full control Access Permission
        DirectorySecurity.AddAccessRule(New FileSystemAccessRule(WorldID, FileSystemRights.FullControl, InheritanceFlags.ContainerInherit Or InheritanceFlags.ObjectInherit,
                                                                  PropagationFlags.NoPropagateInherit, AccessControlType.Allow))
        Directory.SetAccessControl(CommonAppdataFilePath, DirectorySecurity)

        CommonAppdataFilePath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ElveRix", "TypeAbility")
        DirectorySecurity = Directory.GetAccessControl(CommonAppdataFilePath)

        'Set Full control Access Permission
        DirectorySecurity.AddAccessRule(New FileSystemAccessRule(WorldID, FileSystemRights.FullControl, InheritanceFlags.ContainerInherit Or InheritanceFlags.ObjectInherit,
                                                                  PropagationFlags.NoPropagateInherit, AccessControlType.Allow))
        Directory.SetAccessControl(CommonAppdataFilePath, DirectorySecurity)
    End Sub

    ''' <summary>
    ''' THIS FUNCTION IS USED TO COPY ORIGINAL FILES TO PROGRAM FILES
    ''' </summary>
    ''' <param name="SourceFolder">SOURCE FOLDER </param>
    ''' <param name="DestinationFolder">DESTINATION FOLDER </param>
    ''' <param name="OverWriteFiles">OVERWRITE FILES</param>
    ''' <remarks></remarks>
    Public Shared Sub CopySourceFiles(ByVal SourceFolder As String, ByVal DestinationFolder As String, ByVal OverWriteFiles As Boolean, Optional ByVal OverWriteACL As Boolean = True)
        'Retrieve Source Directory
        Dim src As New DirectoryInfo(SourceFolder)

        'Check if Source Directory exists
        If Not src.Exists Then
            'Write Error Log in case the Source Directory does not exists
            AppConstants.EventLoggerObj.WriteErrorEntry("Source folder not found: " & SourceFolder)
        Else
            Dim destfolder As DirectoryInfo
            ' Create the destination directory if it does not exists
            If Not System.IO.Directory.Exists(DestinationFolder) Then
                destfolder = System.IO.Directory.CreateDirectory(DestinationFolder)
            Else
                destfolder = New DirectoryInfo(DestinationFolder)
            End If

            Dim ACLSettings As DirectorySecurity
            ' set ACL For Inheritance of Destination Folder
            ACLSettings = src.GetAccessControl
            ACLSettings.SetAccessRuleProtection(True, True)

            If OverWriteACL Then
                ' set the ACL For Destination Folder
                destfolder.SetAccessControl(ACLSettings)
            End If

            Dim TargetFilePath As String
            Dim FileACLSetting As FileSecurity
            Dim NewFileInfo As FileInfo
            Dim AuthorizePeopleToModifyFile As New SecurityIdentifier(WellKnownSidType.WorldSid, Nothing)

            Dim folderFiles() As FileInfo = src.GetFiles()
            For Each item As FileInfo In folderFiles

                TargetFilePath = Path.Combine(DestinationFolder, item.Name)
                FileACLSetting = item.GetAccessControl()

                'GIVE EVERYONE READ AND EXECUTE
                FileACLSetting.AddAccessRule(New FileSystemAccessRule(AuthorizePeopleToModifyFile, FileSystemRights.ReadAndExecute,
                                                                      InheritanceFlags.None, PropagationFlags.NoPropagateInherit,
                                                                      AccessControlType.Allow))

                'SET DEFAULT PERMISSIOn
                If OverWriteFiles = False And File.Exists(TargetFilePath) = True Then
                    Continue For
                Else
                    item.CopyTo(TargetFilePath, True)
                    NewFileInfo = New FileInfo(TargetFilePath)

                    'If you want to overwrite ACL Permission
                    If OverWriteACL Then
                        'SET TO FILE
                        NewFileInfo.SetAccessControl(FileACLSetting)
                    End If
                End If
            Next
        End If
    End Sub


    ''' <summary>
    ''' Runs the given command through cmd.exe, optionally with the given verb
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Function RunAdministratorCommand(ByVal command As String, ByVal verb As String, ByRef sError As String, ByRef sOuput As String) As String
        Dim sReturn As String = String.Empty
        Dim psi As ProcessStartInfo = New ProcessStartInfo()
        psi.FileName = "cmd.exe"
        psi.Arguments = command
        psi.UseShellExecute = True
        psi.WindowStyle = ProcessWindowStyle.Hidden

        If verb <> String.Empty Then psi.Verb = verb

        Dim p As Process = New Process()
        p.StartInfo = psi

        Dim sOutput As String = ""
        Dim sError_ As String = ""

        Try
            p.Start()

        Catch
            sError = sError_
            sOuput = sOutput
            Throw
        Finally
            p.Close()
        End Try

        sError = sError_
        sOuput = sOutput

        Return sReturn
    End Function

    ''' <summary>
    ''' This function is used to create application shortcuts on start menu
    ''' </summary>
    ''' <param name="TargetDirectory">Target Directory Input</param>
    ''' <remarks></remarks>
    Public Shared Sub CreateApplicationStartMenu(ByVal TargetDirectory As String, ByVal AppDirectory As String, ByVal UserDirectory As String)
        Try
            'Get the start menu path
            Dim StartupFolderPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonStartMenu), "Programs", "TypeAbility4")

            'Verify for the target directory
            If (Not Directory.Exists(StartupFolderPath)) Then
                Directory.CreateDirectory(StartupFolderPath)
            End If

            'Store the Reference of Application context into the object
            Dim WshShell As WshShell = New WshShell()

            'Store the Reference of Application context into the object
            Dim IwshShortcut As IWshShortcut = DirectCast(WshShell.CreateShortcut(Path.Combine(StartupFolderPath, "Fun with TypeAbility.lnk")), IWshShortcut)
            'Store the Target Path of Application 
            IwshShortcut.TargetPath = Path.Combine(AppDirectory, "TypeAbility.exe")
            'Store the Description of Application 
            IwshShortcut.Description = "TypeAbility"
            'Save the Application Link
            IwshShortcut.Save()

            'Store the Target Path of Application 
            IwshShortcut = DirectCast(WshShell.CreateShortcut(Path.Combine(StartupFolderPath, "TypeAbilityHelp.lnk")), IWshShortcut)
            'Store the Target Path of Application 
            IwshShortcut.TargetPath = Path.Combine(AppDirectory, "TypeAbilityHelp.rtf")
            'Store the Description of Application 
            IwshShortcut.Description = "TypeAbilityHelp"
            'Save the Application Link
            IwshShortcut.Save()

            If AppConstants.InstallationType = "JAWS" Then
                'Store the Target Path of Application
                IwshShortcut = DirectCast(WshShell.CreateShortcut(Path.Combine(StartupFolderPath, "Whats New in TypeAbility 4 for JAWS.lnk")), IWshShortcut)
                'Store the Target Path of Application 
                IwshShortcut.TargetPath = Path.Combine(AppDirectory, "Whats New in TypeAbility 4 for JAWS.rtf")
                'Store the Description of Application 
                IwshShortcut.Description = "Whats New in TypeAbility 4 for JAWS"
                'Save the Application Link
                IwshShortcut.Save()
            Else
                'Store the Target Path of Application 
                IwshShortcut = DirectCast(WshShell.CreateShortcut(Path.Combine(StartupFolderPath, "Whats New in TypeAbility 4 for MAGic.lnk")), IWshShortcut)
                'Store the Target Path of Application 
                IwshShortcut.TargetPath = Path.Combine(AppDirectory, "Whats New in TypeAbility 4 for MAGic.rtf")
                'Store the Description of Application 
                IwshShortcut.Description = "Whats New in TypeAbility 4 for MAGic"
                'Save the Application Link
                IwshShortcut.Save()
            End If

            'Store the Target Path of Application 
            IwshShortcut = DirectCast(WshShell.CreateShortcut(Path.Combine(StartupFolderPath, "Student Records.lnk")), IWshShortcut)
            'Store the Target Path of Application 
            IwshShortcut.TargetPath = Path.Combine("%APPDATA%\ElveRix\TypeAbility", "Student Records")
            'Store the Description of Application 
            IwshShortcut.Description = "Student Records"
            'Save the Application Link
            IwshShortcut.Save()
        Catch ex As Exception
            FileLogHelper.ConsolidatedErrorLogEntry(String.Format("Error Occurred while trying to create ShortCut folder at {0} ", TargetDirectory))
        End Try
        FileLogHelper.ConsolidatedInfoLogEntry(String.Format("Created ShortCut folder at {0} ", TargetDirectory))
    End Sub


    ''' <summary>
    ''' This function is used to create the application shortcut on the common desktop
    ''' </summary>
    ''' <param name="AppDirectory">Target Directory Input</param>
    ''' <remarks></remarks>
    Public Shared Sub CreateApplicationDesktopShortcut(ByVal AppDirectory As String)
        Dim ExecutingDirectory As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonDesktopDirectory)
        Try
            'Store the Reference of Application context into the object
            Dim WshShell As New WshShell()
            'Store the Reference of Application context into the object
            Dim IwshShortcut As IWshRuntimeLibrary.IWshShortcut = DirectCast(WshShell.CreateShortcut(Path.Combine(ExecutingDirectory, "Fun with TypeAbility.lnk")), IWshRuntimeLibrary.IWshShortcut)
            'Store the Target Path of Application 
            IwshShortcut.TargetPath = Path.Combine(AppDirectory, "TypeAbility.exe")
            'Store the Description of Application 
            IwshShortcut.Description = "TypeAbility"
            'Save the Application Link
            IwshShortcut.Save()
        Catch ex As Exception
            FileLogHelper.ConsolidatedErrorLogEntry(String.Format("Error Occurred while trying to create ShortCut folder at {0} ", ExecutingDirectory))
        End Try
        FileLogHelper.ConsolidatedInfoLogEntry(String.Format("Created ShortCut folder at {0} ", ExecutingDirectory))
    End Sub

    ''' <summary>
    ''' Clean up starter kit folder and its files
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub DeleteFiles()
        Dim DirectoryToDelete As DirectoryInfo = Nothing
        Try
            DirectoryToDelete = New DirectoryInfo(BaseController.ProgramFilesLocation)
            If DirectoryToDelete.Exists Then
                ' ********************* IF THE DIRECTORY EXISTS DELETE ALL ITS FILES. *************************
                For Each singleFile As FileInfo In DirectoryToDelete.GetFiles()
                    'AVOID REMOVING INSTALLATION ASSEMBLIES AND UNINSTALLATION OOM
                    If singleFile.Name = "TypeAbility_UnInstall.exe" OrElse singleFile.Name = "TypeAbility_Setup.Controller.dll" Then : Continue For : End If
                    singleFile.Delete()
                Next
                AppConstants.EventLoggerObj.WriteInformationEntry(String.Format("TypeAbility UnInstallation: Folder {0} deleted. ", DirectoryToDelete.FullName))
            End If
            DirectoryToDelete = New DirectoryInfo(BaseController.CommonApplicationDataLocation)
            If DirectoryToDelete.Exists Then
                DirectoryToDelete.Parent.Delete(True)
                AppConstants.EventLoggerObj.WriteInformationEntry(String.Format("TypeAbility UnInstallation: Folder {0} deleted. ", DirectoryToDelete.FullName))
            End If
            DirectoryToDelete = New DirectoryInfo(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonDesktopDirectory), "TypeAbility4"))
            If DirectoryToDelete.Exists Then
                DirectoryToDelete.Delete(True)
                AppConstants.EventLoggerObj.WriteInformationEntry(String.Format("TypeAbility UnInstallation: Folder {0} deleted. ", DirectoryToDelete.FullName))
            End If

            Dim InstallationPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonDesktopDirectory), "Fun with TypeAbility.lnk")
            If File.Exists(InstallationPath) Then
                File.Delete(InstallationPath)
            End If
            DirectoryToDelete = New DirectoryInfo(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonStartMenu), "Programs", "TypeAbility4"))
            If DirectoryToDelete.Exists Then
                DirectoryToDelete.Delete(True)
                AppConstants.EventLoggerObj.WriteInformationEntry(String.Format("TypeAbility UnInstallation: Folder {0} deleted. ", DirectoryToDelete.FullName))
            End If
            DirectoryToDelete = New DirectoryInfo(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonStartMenu), "TypeAbility4"))
            If DirectoryToDelete.Exists Then
                DirectoryToDelete.Delete(True)
                AppConstants.EventLoggerObj.WriteInformationEntry(String.Format("TypeAbility UnInstallation: Folder {0} deleted. ", DirectoryToDelete.FullName))
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' DELETE UNWANTED USERDATA FROM THE DIRECTORY
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub DeleteUserFiles()
        Dim DirectoryToDelete As DirectoryInfo = Nothing
        Try
            DirectoryToDelete = New DirectoryInfo(BaseController.UserDataLocation)
            If DirectoryToDelete.Exists Then
                ' ********************* IF THE DIRECTORY EXISTS DELETE IT WITH ALL ITS CONTENTS. *************************
                DirectoryToDelete.Delete(True)
                AppConstants.EventLoggerObj.WriteInformationEntry(String.Format("TypeAbility UnInstallation: Folder {0} deleted. ", DirectoryToDelete.FullName))
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Gets the TypeAbilityVersion from the given ini file
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub GetTypeAbilityVersion(ByVal IniFilePath As String)
        Try
            Dim details As String = String.Empty
            If File.Exists(IniFilePath) Then
                details = File.ReadAllText(IniFilePath)
                If details.Contains("Ver=") Then
                    details = details.Substring(details.IndexOf("Ver="))

                    Dim Strs As String() = details.Split(New String() {Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)
                    If Strs.Length > 0 Then
                        details = Strs(0)
                        details = details.Substring(details.IndexOf("=") + 1).Trim()

                        BaseController.TypeAbilityVersion = details
                        FileLogHelper.ConsolidatedInfoLogEntry("Got TypeAbility Version from TAUserInfo.ini: " & BaseController.TypeAbilityVersion)
                    End If
                End If
            End If

        Catch ex As Exception
            BaseController.TypeAbilityVersion = ConfigurationManager.AppSettings("TypeAbilityVersion")
            FileLogHelper.ConsolidatedErrorLogEntry("Exception retrieving version number setting version info from app.config file, Exception: " & ex.ToString())
        End Try
    End Sub

    'Verify the program data is shared or not
    Public Shared Function IsFolderShared(ByVal CurrentFolderPath As String) As Boolean
        Dim ReturnStatus As Boolean = False
        CurrentFolderPath = CurrentFolderPath.ToLower().Trim()
        Try
            Dim searcher As New Management.ManagementObjectSearcher("select * from win32_share")
            For Each Share As Management.ManagementObject In searcher.Get
                Dim ShareType As String = Share("Type").ToString
                If ShareType = "0" Then
                    'Get the shared path
                    Dim FolderPath As String = Share("Path").ToString
                    If CurrentFolderPath = FolderPath.ToLower().Trim() Then
                        ReturnStatus = True
                        FileLogHelper.ConsolidatedErrorLogEntry("is Network Shared: " & CurrentFolderPath)
                        Exit For
                    End If
                End If
            Next
        Catch ex As Exception
            FileLogHelper.ConsolidatedErrorLogEntry("Exception in IsFolderShared, Exception: " & ex.ToString())
        End Try
        Return ReturnStatus
    End Function

End Class
