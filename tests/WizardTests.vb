Imports TypeAbility_Setup

Public Class WizardTests
    Implements IDisposable

    ''' <summary>
    ''' A new form is made for each test, and Dispose closes it so that no window carries over.
    ''' </summary>
    Private ReadOnly Setup As New ParentForm()
    Private Wizard As WizardForm

    ''' <summary>
    ''' Opens the setup as the program does, with JAWS17 installed: ParentForm loads and shows the
    ''' wizard on its welcome screen.
    ''' </summary>
    Public Sub New()
        ResetInstallerState(NewTempFolder())
        MarkInstalled("JAWS17")
        ' This is cleared so that a number entered in an earlier test doesn't fill in the field.
        BaseController.UserEnteredRegistrationNumber = Nothing
    End Sub

    Private Sub Open()
        Setup.Show()
        ' Once shown, ParentForm holds the wizard as its first MDI child.
        Wizard = DirectCast(Setup.MdiChildren(0), WizardForm)
    End Sub

    Private Function Find(Of T As Control)(ByVal Name As String) As T
        ' The search includes nested controls, and indexing (0) throws if no control has the name.
        Return DirectCast(Wizard.Controls.Find(Name, True)(0), T)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Setup.Close()
        Setup.Dispose()
    End Sub

    <Fact>
    Public Sub NextWalksFromWelcomeToStartInstallationShowingTheInput()
        ' The product files lie in Content beside the running program: here the test host.
        Dim Content As String = Path.Combine(Application.StartupPath, "Content")
        Directory.CreateDirectory(Path.Combine(Content, "ProgramFilesJaws"))
        Directory.CreateDirectory(Path.Combine(Content, "AppData"))
        ' The "4.9.1" that the later screens show is read from Ver in this file.
        File.WriteAllText(Path.Combine(Content, "ProgramFilesJaws", "VersionInfo.ini"), "[Version]" & vbCrLf & "Ver=4.9.1" & vbCrLf)
        File.WriteAllText(Path.Combine(Content, "AppData", "License.txt"), "Terms of the test licence")
        Try
            Open()
            WalkForward()
        Finally
            ' Content sits beside the test host, so it is removed even when an assert fails.
            Directory.Delete(Content, True)
        End Try
    End Sub

    Private Sub WalkForward()
        Assert.True(Wizard.pnl1Welcome.Visible)

        Wizard.btnNext.PerformClick()
        Assert.True(Wizard.pnl2Agreement.Visible)
        Assert.Equal("Terms of the test licence", Wizard.rtbAggrementTerms.Text)
        Assert.Equal("&Yes", Wizard.btnNext.Text)

        Wizard.btnNext.PerformClick()
        Assert.True(Wizard.pnl2_1InstallationChoice.Visible)
        Assert.True(Wizard.rdoJaws.Checked)
        Assert.Equal("JAWS - TypeAbility 4.9.1 for JAWS 8.0 and Above", Wizard.rdoJaws.Text)

        Wizard.btnNext.PerformClick()
        Assert.True(Wizard.pnl3JawsVersionChoice.Visible)
        ' JAWS17 is the only version marked installed, and it is the only item checked.
        Assert.Equal({"JAWS17"}, Find(Of CheckedListBox)("chkLstJawsVersions").CheckedItems.Cast(Of String)())

        Wizard.btnNext.PerformClick()
        Assert.True(Wizard.pnl4JawsVersionConfirm.Visible)
        Assert.Equal("JAWS17" & Environment.NewLine, Wizard.lblChoosenJawsVersions.Text)
        ' Confirming the choice sets the row's flag in the version table.
        Assert.True(Row(AppConstants.JawsVersoinDetails, "JAWS17")("isChecked"))

        Wizard.btnNext.PerformClick()
        Assert.True(Wizard.pnl5UserDataLocation.Visible)
        Dim DataLocation As TextBox = Find(Of TextBox)("txtUserDataLocation")
        Assert.Equal(BaseController.UserDataLocation, DataLocation.Text)
        Dim Share As String = NewTempFolder()
        DataLocation.Text = Share

        Wizard.btnNext.PerformClick()
        Assert.True(Wizard.pnl6RegistrationNumber.Visible)
        ' The typed folder becomes the network share path with "\TypeAbility" appended, and the
        ' text box is updated to match.
        Assert.Equal(Share & "\TypeAbility", BaseController.NetworkSharePath)
        Assert.Equal(BaseController.NetworkSharePath, DataLocation.Text)
        Assert.True(Directory.Exists(Path.Combine(Share, "TypeAbility", "Student Records")))
        Assert.Contains("Network Shared Location: " & BaseController.NetworkSharePath, File.ReadAllText(LogFile))
        ' The spaces around the number are expected to be ignored; "101" is the same result the
        ' silent install gives for "7".
        Find(Of TextBox)("txtRegistrationNumber").Text = " 7 "

        Wizard.btnNext.PerformClick()
        Assert.True(Wizard.pnl7StartInstallation.Visible)
        Assert.Equal("101", BaseController.DecodedRegistrationNumber)
        Assert.Contains("You are now ready to install TypeAbility 4.9.1", Wizard.label11.Text)
    End Sub

    <Fact>
    Public Sub FinishScreenTellsSuccessErrorsAndAbort()
        Open()
        ' Errors logged by earlier tests would otherwise show up on the finish screen.
        AppConstants.ErrorsOccured.Clear()

        Wizard.DisplayErrors(False)
        Assert.Contains("installed successfully on your computer", Wizard.lblFinishHeader.Text)
        Assert.Equal(String.Empty, Wizard.txtFinishErrors.Text)

        ' An error entry is added to ErrorsOccured, which moves DisplayErrors to the "with some
        ' errors" header.
        FileLogHelper.ConsolidatedErrorLogEntry("Source folder not found: Content\Sounds")
        Wizard.DisplayErrors(False)
        Assert.Contains("installation was completed with some errors", Wizard.lblFinishHeader.Text)
        Assert.Contains(" - Source folder not found: Content\Sounds", Wizard.txtFinishErrors.Text)

        ' Passing True shows the abort header even when errors are present.
        Wizard.DisplayErrors(True)
        Assert.Contains("installation aborted by user.", Wizard.lblFinishHeader.Text)
    End Sub

    <Fact>
    Public Sub BackReturnsFromRegistrationToWelcome()
        Open()
        ' Six clicks of Next lead from the welcome screen to the registration screen.
        For Screen As Integer = 1 To 6
            Wizard.btnNext.PerformClick()
        Next
        Assert.True(Wizard.pnl6RegistrationNumber.Visible)

        For Screen As Integer = 1 To 6
            Wizard.btnBack.PerformClick()
        Next

        Assert.True(Wizard.pnl1Welcome.Visible)
        Assert.False(Wizard.pnl2Agreement.Visible)
        ' Going back to the welcome screen disables Back and restores the captions of the Next and
        ' Cancel buttons.
        Assert.False(Wizard.btnBack.Enabled)
        Assert.Equal("&Next", Wizard.btnNext.Text)
        Assert.Equal("&Cancel", Wizard.btnCancel.Text)
    End Sub
End Class
