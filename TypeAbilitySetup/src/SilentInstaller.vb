Option Compare Text
Imports TypeAbility_Setup.Controller
Imports System.Security
Imports System.Security.Principal
Imports System.Security.AccessControl
Imports System.Configuration
Imports System.Threading
Imports Microsoft.VisualBasic.ApplicationServices

''' <summary>
''' Performs an unattended install driven by command-line arguments, reporting its outcome through
''' log entries and, on failure, a process exit code of 1.
''' </summary>
Public Class SilentInstaller

    ''' <summary>
    ''' Total File Count to copy.
    ''' </summary>
    ''' <remarks></remarks>
    Private totalFileCount As Integer = 0

    ''' <summary>
    ''' Files copied count.
    ''' </summary>
    ''' <remarks></remarks>
    Private copiedFileCount As Integer = 0

    ''' <summary>
    ''' Represents the current file being copied.
    ''' </summary>
    ''' <remarks></remarks>
    Private currentFile As String

    ''' <summary>
    ''' Silent install using the startup command line arguments.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Install(cmdArgs As StartupEventArgs)
        ' Any exception in the steps below, including errors rethrown by CopyFiles or an index
        ' error from too few arguments, lands in the Catch, which logs it and sets exit code 1;
        ' steps already completed are not undone.
        Try
            AppConstants.InstallationType = "JAWS"
            AppConstants.EventLoggerObj.InitializeEventLogger()
            AppConstants.ExitPrompt = True
            BaseController.NetworkSharePath = String.Empty
            IOHelper.CreateDirectory(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "TypeAbilityInstaller"))
            FileLogHelper.InitializeLogFile()
            OperatingSystemHelper.GetSystemVariables()
            ' Arguments are positional: version name first, registration number second, optional
            ' network share path third. With fewer than two arguments the indexing throws and the
            ' install fails through the Catch.
            Dim Installerversion As String = cmdArgs.CommandLine(0)
            Dim regNumber As String = cmdArgs.CommandLine(1)
            ' Defaulting to the user data location means that, with no third argument, the
            ' comparison below finds the two equal and NetworkSharePath stays empty.
            Dim networkSharePath As String = BaseController.UserDataLocation
            If (cmdArgs.CommandLine.Count > 2) Then
                networkSharePath = cmdArgs.CommandLine(2)
            End If
            ' A first argument containing "jaws" in any letter case selects JAWS; every other
            ' value selects MAGic, and only that product's installed versions are loaded.
            If (Installerversion.ToLower.Contains("jaws")) Then
                RegistryHelper.GetInstalledJawsVersions(Integer.Parse(ConfigurationManager.AppSettings("MaxJawVersionDisplayCount")))
                AppConstants.InstallationType = "JAWS"
            Else
                RegistryHelper.GetInstalledMagicVersions(Integer.Parse(ConfigurationManager.AppSettings("MaxMAGicVersionDisplayCount")))
                AppConstants.InstallationType = "MAGic"
            End If
            FileLogHelper.ConsolidatedInfoLogEntry("Installation Type Chosen by User: " + AppConstants.InstallationType)

            ' The version name must match an installed entry; otherwise nothing is copied or
            ' registered and the run ends with exit code 1.
            Dim isInstalled As Boolean = UpdateCheckedJawsVersions(Installerversion)
            If (isInstalled) Then
                ' Create the Data Location.
                IOHelper.CreateDirectory(BaseController.UserDataLocation)
                ' Under Option Compare Text this comparison is case-insensitive even without
                ' ToLower. A share given as \\server\apps becomes \\server\apps\TypeAbility, while
                ' one already ending in \TypeAbility is kept as it is.
                If (BaseController.UserDataLocation.ToLower() <> networkSharePath.ToLower().Trim()) Then
                    BaseController.NetworkSharePath = networkSharePath.Trim()
                    If (Not BaseController.NetworkSharePath.EndsWith("\TypeAbility")) Then
                        BaseController.NetworkSharePath += "\TypeAbility"
                    End If
                    IOHelper.CreateDirectory(BaseController.NetworkSharePath)
                    FileLogHelper.ConsolidatedInfoLogEntry("Network Shared Location: " + BaseController.NetworkSharePath)
                End If

                ' User Entered Registration Number.
                BaseController.UserEnteredRegistrationNumber = regNumber.Trim()
                ' Only a row of asterisks of the same length is logged, so a six-character number
                ' appears as ******.
                FileLogHelper.ConsolidatedInfoLogEntry("User entered Registration Number: " + New String("*"c, BaseController.UserEnteredRegistrationNumber.Length))
                ' Must follow the assignment above, since it reads UserEnteredRegistrationNumber.
                ProcessRegistrationNumber()
                FileLogHelper.ConsolidatedInfoLogEntry("File Copying Begins at : " & DateTime.Now.ToString())
                ' Counting runs before copying; both passes walk the same folder table, and a
                ' missing source folder is logged and skipped rather than treated as an error.
                PrepareFilesDataToMove()
                CopyFiles()
                Thread.Sleep(300)
                ' Both controls are registered through the program named by the RegSvr app
                ' setting, with a 300 ms pause before each.
                OcxRegistrationHelper.RegisterOcxControls("RICHTX32.OCX", ConfigurationManager.AppSettings("RegSvr"))
                Thread.Sleep(300)
                OcxRegistrationHelper.RegisterOcxControls("MSCOMCTL.OCX", ConfigurationManager.AppSettings("RegSvr"))
                ' Write User Configuration into a file.
                FileLogHelper.WriteTAUserInfoIniFile()
                FileLogHelper.ConsolidatedInfoLogEntry("TAUSerInfo.ini file created.")
                FileLogHelper.ConsolidatedInfoLogEntry("Finishing Installation: " & DateTime.Now.ToString())
                Thread.Sleep(300)


                ' Copy the Source files to Data location.
                IOHelper.CopySourceFiles(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "TypeAbilityInstaller"), BaseController.CommonApplicationDataLocation, True, False)

                ' Create Student Directory.
                IOHelper.CreateDirectory(BaseController.UserDataLocation & "\Student Records")
                'Create Shortcut on desktop
                IOHelper.CreateApplicationDesktopShortcut(BaseController.ProgramFilesLocation)

                ' Grant permission.
                IOHelper.GrantProgramDataAccessPermission()

                ' Copy files to Start Menu
                If BaseController.OSVersion <> "8" Then
                    IOHelper.CreateApplicationStartMenu(Environment.GetFolderPath(Environment.SpecialFolder.CommonProgramFiles), BaseController.ProgramFilesLocation, BaseController.UserDataLocation)
                End If

                ' Add Information In Add/Remove Programms
                RegistryHelper.AddInformationToAddRemoveProgram()

            Else
                FileLogHelper.ConsolidatedInfoLogEntry("Installation aborted due to missing Target :" + Installerversion + " at : " + DateTime.Now.ToString())
                ' A nonzero exit code is the failure signal to the calling process; a successful
                ' run leaves ExitCode untouched.
                Environment.ExitCode = 1
            End If

        Catch ex As Exception
            FileLogHelper.ConsolidatedErrorLogEntry("Silent Installer Main Method Exception: " + ex.ToString())
            Environment.ExitCode = 1
        End Try
    End Sub

    ''' <summary>
    ''' Marks the selected version as checked if it is installed.
    ''' </summary>
    ''' <remarks></remarks>
    Private Function UpdateCheckedJawsVersions(selectedVersion As String) As Boolean
        ' The result reflects the last row whose Name matches, compared case-insensitively under
        ' Option Compare Text; with no match it stays False.
        Dim retVal As Boolean = False
        If (AppConstants.InstallationType = "JAWS") Then
            For Each dr As DataRow In AppConstants.JawsVersoinDetails.Rows
                If dr("Name").ToString() = selectedVersion Then
                    If dr("isInstalled") = True Then
                        dr("isChecked") = True
                        FileLogHelper.ConsolidatedInfoLogEntry(selectedVersion & " Checked/Selected by User")
                        retVal = True
                    Else
                        retVal = False
                    End If
                End If
            Next
            ' Clearing every MAGic row ensures no MAGic version stays selected; rows of the chosen
            ' table are only ever set here, never cleared.
            For Each row As DataRow In AppConstants.MagicVersionDetails.Rows
                row("isChecked") = False
            Next
        Else
            For Each row As DataRow In AppConstants.MagicVersionDetails.Rows
                If row("Name").ToString() = selectedVersion Then
                    If row("isInstalled") = True Then
                        row("isChecked") = True
                        FileLogHelper.ConsolidatedInfoLogEntry(selectedVersion & " Checked/Selected by User")
                        retVal = True
                    Else
                        retVal = False
                    End If
                End If
            Next
            ' Mirrors the JAWS branch: all JAWS rows are unchecked so no JAWS version remains
            ' selected alongside the MAGic one.
            For Each row As DataRow In AppConstants.JawsVersoinDetails.Rows
                row("isChecked") = False
            Next
        End If
        If retVal = False Then
            FileLogHelper.ConsolidatedInfoLogEntry(selectedVersion & " Not found on the System.")
        End If
        Return retVal
    End Function

    ''' <summary>
    ''' Copy Files from the source folders to the destination folders.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CopyFiles()
        ' For each source/destination pair, the destination folder is created if needed and given
        ' an Everyone read-and-execute rule, then each top-level file of the source is copied into
        ' it.
        For Each row As DataRow In AppConstants.SourceAndDestinationFolders(Application.StartupPath).Rows
            Dim srcDir As IO.DirectoryInfo = New IO.DirectoryInfo(row("Source").ToString())
            If Not srcDir.Exists Then
                FileLogHelper.ConsolidatedErrorLogEntry(String.Concat("Source folder not found: ", row("Source").ToString()))
                Continue For
            End If
            Dim destDir As IO.DirectoryInfo
            Try
                If Not IO.Directory.Exists(row("Destination").ToString()) Then
                    destDir = IO.Directory.CreateDirectory(row("Destination").ToString())
                    FileLogHelper.ConsolidatedInfoLogEntry(String.Concat("Created folder: ", row("Destination").ToString()))
                Else
                    destDir = New IO.DirectoryInfo(row("Destination").ToString())
                End If
                ' The ACL is read from disk, extended and written back, so rules already present
                ' on an existing destination folder are kept.
                Dim acl As DirectorySecurity = IO.Directory.GetAccessControl(row("Destination").ToString())
                Dim everyone As SecurityIdentifier = New SecurityIdentifier(WellKnownSidType.WorldSid, Nothing)
                ' The rule is inherited by files and subfolders directly inside the destination;
                ' NoPropagateInherit stops it from reaching deeper levels.
                acl.AddAccessRule(New FileSystemAccessRule(everyone, FileSystemRights.ReadAndExecute, InheritanceFlags.ContainerInherit Or InheritanceFlags.ObjectInherit, PropagationFlags.NoPropagateInherit, AccessControlType.Allow))
                IO.Directory.SetAccessControl(row("Destination").ToString(), acl)

            Catch ex As Exception
                FileLogHelper.ConsolidatedErrorLogEntry(String.Format("Error Occurred at {0} " & vbCrLf & " {1}", row("Destination").ToString(), ex.Message))
                ' Rethrowing aborts the whole copy, and Install's Catch turns it into exit code 1.
                Throw ex
            End Try

            Dim sourceFiles = srcDir.GetFiles()
            Dim deslocation As String
            Dim everyoneSid As SecurityIdentifier = New SecurityIdentifier(WellKnownSidType.WorldSid, Nothing)
            For Each sourceFile As IO.FileInfo In sourceFiles
                deslocation = IO.Path.Combine(row("Destination").ToString(), sourceFile.Name)
                Try
                    Dim fSecurity As FileSecurity
                    ' The source file's ACL, with Everyone read-and-execute added in memory, is
                    ' applied to the copy after CopyTo, so the destination ends up with the
                    ' source's rules plus that one.
                    fSecurity = sourceFile.GetAccessControl()
                    fSecurity.AddAccessRule(New FileSystemAccessRule(everyoneSid, FileSystemRights.ReadAndExecute, InheritanceFlags.None, PropagationFlags.NoPropagateInherit, AccessControlType.Allow))
                    ' Overwrites any existing file of the same name in the destination.
                    sourceFile.CopyTo(deslocation, True)
                    currentFile = String.Concat("Copying: ", deslocation)
                    FileLogHelper.WriteLogEntry(currentFile)
                    Dim fi As IO.FileInfo = New IO.FileInfo(deslocation)
                    fi.SetAccessControl(fSecurity)
                    ' Adds 100 ms per file, so copying 50 files takes at least 5 extra seconds.
                    Thread.Sleep(100)
                Catch ex As Exception
                    FileLogHelper.ConsolidatedErrorLogEntry(String.Format("Failed to Copy File {0} into directory {1} " & vbCrLf & " {2}", sourceFile.Name, deslocation, ex.Message))
                    Throw ex
                End Try
            Next
        Next
    End Sub

    ''' <summary>
    ''' Process Registration Number.
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared Sub ProcessRegistrationNumber()
        ' An empty, non-numeric or out-of-range entry leaves this at 0, which works out to 100
        ' below.
        Dim regNumber As Integer = 0
        ' Process the User Entered Registration Number.
        If Not String.IsNullOrEmpty(BaseController.UserEnteredRegistrationNumber) Then
            If Not Integer.TryParse(BaseController.UserEnteredRegistrationNumber, regNumber) Then
                regNumber = 0
            End If
        End If
        ' The / operator gives a Double that is rounded to the nearest Integer on assignment: 0
        ' gives 700 / 7 = 100, 7 gives 101, and 5 gives 100.71, which rounds to 101. A number
        ' within 700 of Integer.MaxValue overflows the addition and throws.
        Dim decodedRegNumber As Integer = (regNumber + 700) / 7
        BaseController.DecodedRegistrationNumber = decodedRegNumber
    End Sub

    ''' <summary>
    ''' Prepares the file data to move along with total file count.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PrepareFilesDataToMove()
        ' Resetting makes the count start from zero if this runs more than once.
        totalFileCount = 0
        For Each row As DataRow In AppConstants.SourceAndDestinationFolders(Application.StartupPath).Rows
            Dim srcDir As IO.DirectoryInfo = New IO.DirectoryInfo(row("Source").ToString())
            If Not srcDir.Exists Then
                FileLogHelper.ConsolidatedErrorLogEntry(String.Concat("Source folder not found: ", row("Source").ToString()))
                Continue For
            End If

            Dim dsecurity As DirectorySecurity = srcDir.GetAccessControl()
            dsecurity.SetAccessRuleProtection(True, True)
            ' GetFiles lists only top-level files, matching what CopyFiles copies, so subfolder
            ' contents are neither counted nor copied.
            Dim sourceFiles = srcDir.GetFiles()

            ' Calculate Total File count.
            totalFileCount += sourceFiles.Length
        Next
        FileLogHelper.ConsolidatedInfoLogEntry(String.Concat("Total files to copy : ", totalFileCount.ToString()))
    End Sub

End Class
