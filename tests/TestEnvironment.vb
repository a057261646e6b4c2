Imports Microsoft.Win32

' The controller keeps the installer's state in Shared fields, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share. Run them as the README says: HOME, XDG_CONFIG_HOME and MONO_REGISTRY_PATH
''' point at temporary folders, so the log, TAUserInfo.ini and the registry stay there.
''' </summary>
Friend Module TestEnvironment
    Friend ReadOnly InstallerFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "TypeAbilityInstaller")
    Friend ReadOnly LogFile As String = Path.Combine(InstallerFolder, "INSTALL.log")

    Friend Function NewTempFolder() As String
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "TypeAbilityTests", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        Return Folder
    End Function

    ''' <summary>
    ''' Starts the event log as the program does, points the common locations at CommonDataRoot
    ''' and empties the version tables, so that the next read builds them anew there, with every
    ''' flag cleared.
    ''' </summary>
    Friend Sub ResetInstallerState(ByVal CommonDataRoot As String)
        AppConstants.EventLoggerObj.InitializeEventLogger()
        Directory.CreateDirectory(InstallerFolder)
        BaseController.CommonApplicationDataLocationOnly = CommonDataRoot
        BaseController.CommonApplicationDataLocation = Path.Combine(CommonDataRoot, "ElveRix", "TypeAbility")
        BaseController.ProgramFilesLocation = Path.Combine(CommonDataRoot, "Program Files", "ElveRix", "TypeAbility")
        AppConstants.JawsVersoinDetails.Rows.Clear()
        AppConstants.MagicVersionDetails.Rows.Clear()
        AppConstants.SourceAndDestinationFolders(String.Empty).Rows.Clear()
    End Sub

    ''' <summary>
    ''' Marks a version installed as its own installer would: the App Paths key that RegistryHelper
    ''' reads, in the test registry.
    ''' </summary>
    Friend Sub MarkInstalled(ByVal KeyName As String)
        Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\" & KeyName & ".exe", "", "C:\" & KeyName & "\" & KeyName & ".exe")
    End Sub

    Friend Function Row(ByVal Table As DataTable, ByVal Name As String) As DataRow
        Return Table.Select("Name = '" & Name & "'")(0)
    End Function

    ''' <summary>
    ''' Runs Action in Folder as the working folder: under Mono the common desktop and start menu
    ''' folders are empty strings, so paths built on them land there.
    ''' </summary>
    Friend Sub InFolder(ByVal Folder As String, ByVal Action As Action)
        Dim Previous As String = Environment.CurrentDirectory
        Environment.CurrentDirectory = Folder
        Try
            Action()
        Finally
            Environment.CurrentDirectory = Previous
        End Try
    End Sub

    ''' <summary>
    ''' Runs Action with stubs/bin first on PATH, where the stand-ins for the Windows programs are.
    ''' </summary>
    Friend Sub WithStubsOnPath(ByVal Action As Action)
        Dim StubsBin As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs", "bin"))
        Dim Previous As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", StubsBin & Path.PathSeparator & Previous)
        Try
            Action()
        Finally
            Environment.SetEnvironmentVariable("PATH", Previous)
        End Try
    End Sub
End Module
