''' <summary>
''' Checks the controller's version tables and IOHelper's file, shortcut, share, process and log
''' work against throwaway folders. Installer state lives in Shared fields, so each test first calls
''' ResetInstallerState to point the common locations at a fresh temporary folder and empty the
''' version tables. The next read of a table then rebuilds it with every flag cleared. Tests that
''' change an environment variable, PATH or the working folder put the old value back in a Finally
''' block, so later tests see the usual setup.
''' </summary>
Public Class SourceAndDestinationFoldersTests
    <Fact>
    Public Sub CheckedJaws17RowTakesTheV17Layout()
        Dim Root As String = NewTempFolder()
        ResetInstallerState(Root)
        ' The flag must be set before SourceAndDestinationFolders is read, because the folder
        ' table is built from whichever version row is checked at that moment.
        Row(AppConstants.JawsVersoinDetails, "JAWS17")("isChecked") = True
        Dim JawsPath As String = Row(AppConstants.JawsVersoinDetails, "JAWS17")("Path").ToString()

        ' The argument "Setup" shows up as the first segment of every expected source path below.
        Dim Rows As DataRowCollection = AppConstants.SourceAndDestinationFolders("Setup").Rows

        ' Both version layouts give eight rows; only the script rows differ between them.
        Assert.Equal(8, Rows.Count)
        ' Take(2) compares only the source and destination columns, so any further columns don't
        ' affect these asserts.
        Assert.Equal({"Setup\Content\ProgramFilesJaws", BaseController.ProgramFilesLocation}, Rows(0).ItemArray.Take(2))
        ' In the v17 layout the bin, enu and settings folders go to three different places under
        ' the JAWS path: Scripts, Scripts\enu and SETTINGS\enu.
        Assert.Equal({"Setup\Content\ScriptsForJaws\v17\Scripts\bin", JawsPath & "\Scripts"}, Rows(1).ItemArray.Take(2))
        Assert.Equal({"Setup\Content\ScriptsForJaws\v17\Scripts\enu", JawsPath & "\Scripts\enu"}, Rows(2).ItemArray.Take(2))
        Assert.Equal({"Setup\Content\ScriptsForJaws\v17\Settings\enu", JawsPath & "\SETTINGS\enu"}, Rows(3).ItemArray.Take(2))
        Assert.Equal({"Setup\Content\Sounds", JawsPath & "\SETTINGS\enu\SOUNDS"}, Rows(4).ItemArray.Take(2))
        Assert.Equal({"Setup\Content\AppData", BaseController.CommonApplicationDataLocation}, Rows(5).ItemArray.Take(2))
        ' Only the last row is checked for the system folder flag; row 6 is not asserted here.
        Assert.Equal(True, Rows(7)("isSystemFolder"))
    End Sub

    <Fact>
    Public Sub CheckedJaws16RowTakesTheOlderLayout()
        ResetInstallerState(NewTempFolder())
        Row(AppConstants.JawsVersoinDetails, "JAWS16")("isChecked") = True
        Dim JawsPath As String = Row(AppConstants.JawsVersoinDetails, "JAWS16")("Path").ToString()

        Dim Rows As DataRowCollection = AppConstants.SourceAndDestinationFolders("Setup").Rows

        Assert.Equal(8, Rows.Count)
        ' In the older layout all three script folders go to the same SETTINGS\enu destination.
        Assert.Equal({"Setup\Content\ScriptsForJaws\v16\Scripts\bin", JawsPath & "\SETTINGS\enu"}, Rows(1).ItemArray.Take(2))
        Assert.Equal({"Setup\Content\ScriptsForJaws\v16\Scripts\enu", JawsPath & "\SETTINGS\enu"}, Rows(2).ItemArray.Take(2))
        Assert.Equal({"Setup\Content\ScriptsForJaws\v16\Settings\enu", JawsPath & "\SETTINGS\enu"}, Rows(3).ItemArray.Take(2))
        Assert.Equal({"Setup\Content\Sounds", JawsPath & "\SETTINGS\enu\SOUNDS"}, Rows(4).ItemArray.Take(2))
    End Sub
End Class

Public Class ShortcutTests
    <Fact>
    Public Sub StartMenuShortcutsOfAJawsInstallAreSavedThroughTheStandIn()
        Dim WorkFolder As String = NewTempFolder()
        ResetInstallerState(WorkFolder)
        ' The installation type picks the release notes file, whose name ends in "for JAWS".
        AppConstants.InstallationType = "JAWS"
        Dim AppFolder As String = Path.Combine(WorkFolder, "TypeAbility")

        ' Under Mono the common start menu folder is an empty string, so InFolder makes
        ' "Programs\TypeAbility4" land inside WorkFolder.
        InFolder(WorkFolder, Sub() IOHelper.CreateApplicationStartMenu("Target", AppFolder, "UserData"))

        Dim MenuFolder As String = Path.Combine(WorkFolder, "Programs", "TypeAbility4")
        ' Each .lnk file holds the two lines that IWshShortcut.Save writes: TargetPath= and
        ' Description=.
        Dim Saved As Func(Of String, String()) = Function(Name) File.ReadAllLines(Path.Combine(MenuFolder, Name & ".lnk"))
        Assert.Equal({"TargetPath=" & Path.Combine(AppFolder, "TypeAbility.exe"), "Description=TypeAbility"}, Saved("Fun with TypeAbility"))
        Assert.Equal({"TargetPath=" & Path.Combine(AppFolder, "TypeAbilityHelp.rtf"), "Description=TypeAbilityHelp"}, Saved("TypeAbilityHelp"))
        Assert.Equal({"TargetPath=" & Path.Combine(AppFolder, "Whats New in TypeAbility 4 for JAWS.rtf"), "Description=Whats New in TypeAbility 4 for JAWS"}, Saved("Whats New in TypeAbility 4 for JAWS"))
        ' This shortcut's target is built from a literal %APPDATA% path, not from AppFolder or the
        ' "UserData" argument.
        Assert.Equal({"TargetPath=" & Path.Combine("%APPDATA%\ElveRix\TypeAbility", "Student Records"), "Description=Student Records"}, Saved("Student Records"))
        ' Exactly four shortcuts are expected, so an extra one would fail the test.
        Assert.Equal(4, Directory.GetFiles(MenuFolder).Length)
    End Sub

    <Fact>
    Public Sub DesktopShortcutIsAUrlFileBuiltFromTheLink()
        ResetInstallerState(NewTempFolder())
        Dim Desktop As String = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        ' The desktop folder may not exist in a test home, and the .url file needs it.
        Directory.CreateDirectory(Desktop)

        IOHelper.CreateShortcutToDesktop("TypeAbility Tutor", "C:\Program Files\ElveRix\TypeAbility\TypeAbility.exe")

        Assert.Equal({"[InternetShortcut]", "URL=file:///C:\Program Files\ElveRix\TypeAbility\TypeAbility.exe", "IconIndex=0", "IconFile=C:/Program Files/ElveRix/TypeAbility/TypeAbility.exe"},
                     File.ReadAllLines(Path.Combine(Desktop, "TypeAbility Tutor.url")))
    End Sub
End Class

Public Class WindowsProgramTests
    <Fact>
    Public Sub FolderIsSharedWhenASambaShareHasItsPath()
        Dim Folder As String = NewTempFolder()
        ResetInstallerState(Folder)
        Dim Conf As String = Path.Combine(Folder, "smb.conf")
        ' Of the three sections, only [TypeAbility] has a path, so the file answers with a single
        ' share.
        File.WriteAllLines(Conf, {"[global]", "   workgroup = WORKGROUP", "[printers]", "   printable = yes", "[TypeAbility]", "   path = " & Folder & "/Data", "   read only = no"})
        ' ManagementObjectSearcher.Get reads this variable each time it runs, so setting it here
        ' is enough.
        Environment.SetEnvironmentVariable("SMB_CONF_PATH", Conf)
        Try
            ' The test expects a match despite the different case and the trailing space.
            Assert.True(IOHelper.IsFolderShared(Folder.ToUpper() & "/DATA "))
            ' The parent of a shared folder does not count as shared.
            Assert.False(IOHelper.IsFolderShared(Folder))
        Finally
            ' Clearing the variable makes later reads fall back to /etc/samba/smb.conf.
            Environment.SetEnvironmentVariable("SMB_CONF_PATH", Nothing)
        End Try
    End Sub

    <Fact>
    Public Sub AdministratorCommandRunsThroughCmd()
        Dim Made As String = Path.Combine(NewTempFolder(), "made")
        Dim ErrorText As String = Nothing, OutputText As String = Nothing

        ' With stubs/bin first on PATH, the "/c touch" arguments go to a cmd found there, which
        ' creates the file.
        WithStubsOnPath(Sub() IOHelper.RunAdministratorCommand("/c touch " & Made, String.Empty, ErrorText, OutputText))

        Dim Waited As Integer = 0
        ' The loop polls for up to 100 × 100 ms, that is ten seconds, because the command may
        ' still be running when RunAdministratorCommand returns.
        While Not File.Exists(Made) AndAlso Waited < 100
            Threading.Thread.Sleep(100)
            Waited += 1
        End While
        Assert.True(File.Exists(Made))
    End Sub

    <Fact>
    Public Sub OcxControlIsRegisteredThroughRegsvr32()
        Dim SystemFolder As String = NewTempFolder()
        ResetInstallerState(SystemFolder)
        ' RegisterOcxControls looks for the control in OsSystemFolderLocation, so it is pointed at
        ' the folder that holds the file.
        BaseController.OsSystemFolderLocation = SystemFolder
        File.WriteAllText(Path.Combine(SystemFolder, "RICHTX32.OCX"), "control")

        WithStubsOnPath(Sub() OcxRegistrationHelper.RegisterOcxControls("RICHTX32.OCX", "/s"))

        ' The log line carries the switch and the control's full path in quotes.
        Assert.Contains("Successfully Registered: RICHTX32.OCX - Argument: /s """ & Path.Combine(SystemFolder, "RICHTX32.OCX") & """", File.ReadAllText(LogFile))
    End Sub
End Class

Public Class UninstallCleanupTests
    <Fact>
    Public Sub DeleteFilesKeepsTheUninstallerAndRemovesTheRest()
        Dim Root As String = NewTempFolder()
        ResetInstallerState(Root)
        Directory.CreateDirectory(BaseController.CommonApplicationDataLocation)
        Directory.CreateDirectory(BaseController.ProgramFilesLocation)
        ' The uninstaller and the controller DLL are mixed in with the program files, so the test
        ' can show that DeleteFiles spares them.
        For Each Name As String In {"TypeAbility_UnInstall.exe", "TypeAbility_Setup.Controller.dll", "TypeAbility.exe", "TypeAbilityHelp.rtf"}
            File.WriteAllText(Path.Combine(BaseController.ProgramFilesLocation, Name), Name)
        Next
        ' Under Mono the common desktop and start menu folders are the working folder.
        For Each Folder As String In {"TypeAbility4", Path.Combine("Programs", "TypeAbility4")}
            Directory.CreateDirectory(Path.Combine(Root, Folder))
        Next
        File.WriteAllText(Path.Combine(Root, "Fun with TypeAbility.lnk"), "shortcut")

        ' The shortcut folders and the .lnk file are resolved against the working folder, so
        ' DeleteFiles must run inside Root.
        InFolder(Root, AddressOf IOHelper.DeleteFiles)

        ' OrderBy makes the comparison independent of the order GetFiles returns.
        Assert.Equal({"TypeAbility_Setup.Controller.dll", "TypeAbility_UnInstall.exe"}, Directory.GetFiles(BaseController.ProgramFilesLocation).Select(AddressOf Path.GetFileName).OrderBy(Function(Name) Name))
        ' The parent of CommonApplicationDataLocation is removed, while Root itself stays.
        Assert.False(Directory.Exists(Path.Combine(Root, "ElveRix")))
        Assert.True(Directory.Exists(Root))
        Assert.False(Directory.Exists(Path.Combine(Root, "TypeAbility4")))
        Assert.False(Directory.Exists(Path.Combine(Root, "Programs", "TypeAbility4")))
        Assert.False(File.Exists(Path.Combine(Root, "Fun with TypeAbility.lnk")))
    End Sub

    <Fact>
    Public Sub DeleteUserFilesRemovesTheUserDataFolder()
        BaseController.UserDataLocation = Path.Combine(NewTempFolder(), "TypeAbility")
        Directory.CreateDirectory(Path.Combine(BaseController.UserDataLocation, "Student Records"))

        ' The user data folder is removed together with its Student Records subfolder.
        IOHelper.DeleteUserFiles()

        Assert.False(Directory.Exists(BaseController.UserDataLocation))
    End Sub
End Class

Public Class EventLogTests
    <Fact>
    Public Sub InformativeModeLogsInformationAndErrorEntries()
        Dim LogFolder As String = NewTempFolder()
        Dim Previous As String = Environment.GetEnvironmentVariable("MONO_EVENTLOG_TYPE")
        ' The "local:" prefix makes Mono's EventLog write each entry as a file under this folder.
        Environment.SetEnvironmentVariable("MONO_EVENTLOG_TYPE", "local:" & LogFolder)
        Try
            ' The logger is initialised again after the variable changes so that it picks up the
            ' new store, and again in Finally so that it picks up the old one.
            AppConstants.EventLoggerObj.InitializeEventLogger()
            FileLogHelper.ConsolidatedInfoLogEntry("Information from the test")
            FileLogHelper.ConsolidatedErrorLogEntry("Error from the test")
        Finally
            Environment.SetEnvironmentVariable("MONO_EVENTLOG_TYPE", Previous)
            AppConstants.EventLoggerObj.InitializeEventLogger()
        End Try

        Dim Entries As String() = Directory.GetFiles(Path.Combine(LogFolder, "Application"), "*.log").Select(AddressOf File.ReadAllText).ToArray()
        ' EntryType 4 is EventLogEntryType.Information and 1 is EventLogEntryType.Error.
        Assert.Contains(Entries, Function(Entry) Entry.Contains("EntryType: 4") AndAlso Entry.Contains("Information from the test"))
        Assert.Contains(Entries, Function(Entry) Entry.Contains("EntryType: 1") AndAlso Entry.Contains("Error from the test"))
    End Sub
End Class
