Imports System.Collections.ObjectModel
Imports Microsoft.VisualBasic.ApplicationServices
Imports TypeAbility_Setup

Public Class SilentInstallerTests
    ''' <summary>
    ''' Several tests assert whether this file exists, so the constructor deletes any copy left
    ''' behind.
    ''' </summary>
    Private ReadOnly UserInfoFile As String = Path.Combine(InstallerFolder, "TAUserInfo.ini")

    Public Sub New()
        ' xUnit builds a new instance for every test, so each test starts from a fresh state.
        ResetInstallerState(NewTempFolder())
        If File.Exists(UserInfoFile) Then File.Delete(UserInfoFile)
    End Sub

    ''' <summary>Installs as the Startup handler does with this command line.</summary>
    Private Shared Sub Install(ParamArray CommandLine As String())
        ' The arguments are wrapped exactly as the Startup handler receives them from the command
        ' line.
        Call New SilentInstaller().Install(New StartupEventArgs(New ReadOnlyCollection(Of String)(CommandLine)))
    End Sub

    <Fact>
    Public Sub VersionThatIsNotInstalledAbortsTheInstall()
        ' JAWS15 is absent from the test registry, so the install stops before writing the user
        ' info or checking the row.
        Install("JAWS15", "1234")

        Assert.Contains("Installation aborted due to missing Target :JAWS15", File.ReadAllText(LogFile))
        Assert.False(File.Exists(UserInfoFile))
        Assert.False(Row(AppConstants.JawsVersoinDetails, "JAWS15")("isChecked"))
    End Sub

    <Fact>
    Public Sub InstalledJawsVersionIsCheckedWithItsNumberAndShare()
        MarkInstalled("JAWS17")
        Dim Share As String = NewTempFolder()

        ' The third argument is the share; the install appends "\TypeAbility" to it.
        Install("JAWS17", "7", Share)

        Assert.Equal("JAWS", AppConstants.InstallationType)
        Assert.True(Row(AppConstants.JawsVersoinDetails, "JAWS17")("isChecked"))
        Assert.Equal("101", BaseController.DecodedRegistrationNumber)
        Assert.Equal(Share & "\TypeAbility", BaseController.NetworkSharePath)

        ' The step the install takes after copying and registering the OCX controls.
        FileLogHelper.WriteTAUserInfoIniFile()
        Dim UserInfo As String() = File.ReadAllLines(UserInfoFile)
        Assert.Contains("User = 101", UserInfo)
        Assert.Contains("InstallType=Network", UserInfo)
        Assert.Contains("NetworkData=" & Share & "\TypeAbility", UserInfo)
    End Sub

    <Fact>
    Public Sub MagicVersionTakesTheMagicTable()
        MarkInstalled("MAGic12")
        ' JAWS17 is checked beforehand to show that a MAGic install clears the JAWS selections.
        Row(AppConstants.JawsVersoinDetails, "JAWS17")("isChecked") = True

        Install("MAGic12", "3")

        Assert.Equal("MAGic", AppConstants.InstallationType)
        Assert.True(Row(AppConstants.MagicVersionDetails, "MAGic12")("isChecked"))
        Assert.False(Row(AppConstants.JawsVersoinDetails, "JAWS17")("isChecked"))
        Assert.Equal("100", BaseController.DecodedRegistrationNumber)
        ' With no share argument, the install is written as StandAlone.
        Assert.Equal(String.Empty, BaseController.NetworkSharePath)

        FileLogHelper.WriteTAUserInfoIniFile()
        Dim UserInfo As String() = File.ReadAllLines(UserInfoFile)
        Assert.Contains("MAGUser = 100", UserInfo)
        Assert.DoesNotContain("User = 100", UserInfo)
        Assert.Contains("InstallType=StandAlone", UserInfo)
    End Sub

    <Fact>
    Public Sub UserInfoFileIsClosedWhenAKeyFailsToWrite()
        ' With no installation type, a key fails to write partway through the file.
        AppConstants.InstallationType = Nothing

        FileLogHelper.WriteTAUserInfoIniFile()

        AppConstants.InstallationType = "JAWS"
        ' Opening with FileShare.None succeeds only if the writer closed the file after the
        ' failure, and the text stops at the "[User Grade]" header.
        Using Exclusive As New FileStream(UserInfoFile, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
            Assert.EndsWith("[User Grade]" & Environment.NewLine, New StreamReader(Exclusive).ReadToEnd())
        End Using
    End Sub
End Class
