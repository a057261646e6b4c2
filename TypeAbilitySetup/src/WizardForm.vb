' Runs a setup wizard whose screens are panels on one form, shown one at a time according to the
' string CurrentState. Next and Back call MoveStateForward and MoveStateBackward, and those hide
' the current panel and show its neighbour. Moving forward also checks input: a product type, at
' least one installed and checked product version, and a data location. It then runs the copy
' dialog and the steps after copying. The choices are passed through shared BaseController and
' AppConstants members, which later steps and helper classes read. Load must run first, because it
' sets the starting state and the default data path that the location screen compares against.
Option Compare Text

Imports System.IO
Imports TypeAbility_Setup.Controller

Public Class WizardForm
  ''' <summary>
  ''' Holds the name of the visible panel, spelled exactly as the Select Case labels and the panel
  ''' controls are. "pnl8FileCopy" has no case of its own in either navigation method, so once the
  ''' install has run, Next and Back match nothing.
  ''' </summary>
  Private CurrentState As String
  ''' <summary>
  ''' Replaced in Load by a new dialog that cannot create folders, so this first instance is never
  ''' shown.
  ''' </summary>
  Private dlg As New FolderBrowserDialog()

  ''' <summary>
  ''' Set True only by DisplayErrors, and only when the install was not aborted and no errors were
  ''' recorded. The Finish button reads it to decide whether to open the What's New document.
  ''' </summary>
  Private isSuccessfulInstallation As Boolean
  ' Navigate Through screens
  Private Sub MoveStateForward()
    Select Case CurrentState
      Case "pnl1Welcome"
        CurrentState = "pnl2Agreement"

        pnl1Welcome.Visible = False
        pnl1Welcome.Enabled = False

        pnl2Agreement.Visible = True
        pnl2Agreement.Enabled = True
        btnBack.Enabled = True
        ' On the agreement screen Next acts as "Yes" to accept the terms. Cancel acts as "No" but
        ' still goes through the exit prompt in btnCancel_Click.
        btnNext.Text = "&Yes"
        btnCancel.Text = "&No"
        rtbAggrementTerms.Enabled = True
        rtbAggrementTerms.Visible = True


        Me.Update()
        rtbAggrementTerms.Focus()

      Case "pnl2Agreement"
        CurrentState = "pnl2_1InstallationChoice"

        pnl2Agreement.Visible = False
        pnl2Agreement.Enabled = False

        pnl2_1InstallationChoice.Visible = True
        pnl2_1InstallationChoice.Enabled = True
        btnNext.Text = "&Next"
        btnCancel.Text = "&Cancel"
        rtbAggrementTerms.Visible = False
        rtbAggrementTerms.Enabled = False

        Me.Update()
        pnl2_1InstallationChoice.Focus()
        ' Focusing the JAWS radio button and clicking it selects JAWS every time this screen is
        ' entered going forward, so an earlier MAGic choice is lost after Back and Next.
        rdoJaws.Focus()
        rdoJaws.PerformClick()

      Case "pnl2_1InstallationChoice"
        ' Each branch reads the version file for the chosen type before the label texts are built,
        ' because those texts use BaseController.TypeAbilityVersion straight after the call.
        If rdoMagic.Checked Then
          AppConstants.InstallationType = "MAGic"
          IOHelper.GetTypeAbilityVersion(IO.Path.Combine(Application.StartupPath, "Content\ProgramFilesMagic\VersionInfo.ini"))
          lblWelcomeText.Text = "Welcome to the TypeAbility Setup program. This Program will install TypeAbility " + BaseController.TypeAbilityVersion + " on your computer." + vbCrLf
          lblFinishHeader.Text = "TypeAbility " + BaseController.TypeAbilityVersion + " Installation has Finished."
          label11.Text = vbCrLf + "You are now ready to install TypeAbility " + BaseController.TypeAbilityVersion + vbCrLf + vbCrLf + _
                              "Press the Next button to begin the installation or the Back button to re-enter the installation information." + vbCrLf

        Else
          AppConstants.InstallationType = "JAWS"
          IOHelper.GetTypeAbilityVersion(IO.Path.Combine(Application.StartupPath, "Content\ProgramFilesJaws\VersionInfo.ini"))
          lblWelcomeText.Text = "Welcome to the TypeAbility Setup program. This Program will install TypeAbility " + BaseController.TypeAbilityVersion + " on your computer." + vbCrLf
          lblFinishHeader.Text = "TypeAbility " + BaseController.TypeAbilityVersion + " Installation has Finished."
          label11.Text = vbCrLf + "You are now ready to install TypeAbility " + BaseController.TypeAbilityVersion + vbCrLf + vbCrLf + _
                             "Press the Next button to begin the installation or the Back button to re-enter the installation information." + vbCrLf
        End If

        ' Rebuilds the version list for the chosen type, with every installed version checked
        ' again. An empty list means no supported version is installed: a message is shown and the
        ' wizard stays on this screen.
        DisplayInstalledJawsVersion()
        If chkLstJawsVersions.Items.Count = 0 Then
          If AppConstants.InstallationType = "JAWS" Then
            MessageBox.Show("Sorry, you must have a JAWS version of 8.0 or higher to install TypeAbility", "TypeAbility Installation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
          Else
            MessageBox.Show("Sorry, you must have a MAGic version of 10.5 or higher to install TypeAbility", "TypeAbility Installation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
          End If
          Return
        End If

        CurrentState = "pnl3JawsVersionChoice"

        pnl2_1InstallationChoice.Visible = False
        pnl2_1InstallationChoice.Enabled = False

        pnl3JawsVersionChoice.Visible = True
        pnl3JawsVersionChoice.Enabled = True
        FileLogHelper.ConsolidatedInfoLogEntry("Installation Type Chosen by User: " + AppConstants.InstallationType)
        lblVersionChoiceHeader.Text = "Choose " + AppConstants.InstallationType + " Version(s)"
        Me.Update()
        pnl3JawsVersionChoice.Focus()

      Case "pnl3JawsVersionChoice"
        ' Copies the check marks into the version tables and fills the confirmation label before
        ' the count below decides whether the user may go on.
        Me.UpdateCheckedJawsVersions()
        If chkLstJawsVersions.CheckedItems.Count = 0 Then
          MessageBox.Show("Please Select version of " + AppConstants.InstallationType, "TypeAbility Installation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
          Return
        End If

        CurrentState = "pnl4JawsVersionConfirm"

        pnl3JawsVersionChoice.Visible = False
        pnl3JawsVersionChoice.Enabled = False

        pnl4JawsVersionConfirm.Visible = True
        pnl4JawsVersionConfirm.Enabled = True
        lblChosenVersionHeader.Text = "Confirm " + AppConstants.InstallationType + " Version(s)"
        lblChosenVersionConfirmation.Text = "TypeAbility will be installed into following " + AppConstants.InstallationType + " Version(s):"

        Me.Update()
        pnl4JawsVersionConfirm.Focus()

      Case "pnl4JawsVersionConfirm"
        CurrentState = "pnl5UserDataLocation"

        pnl4JawsVersionConfirm.Visible = False
        pnl4JawsVersionConfirm.Enabled = False

        pnl5UserDataLocation.Visible = True
        pnl5UserDataLocation.Enabled = True
        ' Creates the default user data folder again. The next screen compares the text box with
        ' this same default path.
        IOHelper.CreateDirectory(BaseController.UserDataLocation)

        Me.Update()
        pnl5UserDataLocation.Focus()

      Case "pnl5UserDataLocation"
        CurrentState = "pnl6RegistrationNumber"

        pnl5UserDataLocation.Visible = False
        pnl5UserDataLocation.Enabled = False

        pnl6RegistrationNumber.Visible = True
        pnl6RegistrationNumber.Enabled = True

        ' Option Compare Text makes this "=" case-insensitive. A path that differs from the
        ' default only in letter case counts as unchanged and creates no network share.
        ' NetworkSharePath is only set here: to the changed path, or back to empty when the
        ' default is restored.
        If (Not BaseController.UserDataLocation = txtUserDataLocation.Text.Trim) Then
          BaseController.NetworkSharePath = txtUserDataLocation.Text.Trim
          ' EndsWith is a .NET call, so unlike the "=" comparisons in this file it is
          ' case-sensitive. A path ending in "\typeability" therefore gets "\TypeAbility" added
          ' again.
          If Not BaseController.NetworkSharePath.EndsWith("\TypeAbility") Then
            BaseController.NetworkSharePath = BaseController.NetworkSharePath + "\TypeAbility"
          End If
          IOHelper.CreateDirectory(BaseController.NetworkSharePath)
          IOHelper.CreateDirectory(BaseController.NetworkSharePath + "\Student Records")
          ' Writes the normalized path back, so after Back and Next the text box already equals
          ' NetworkSharePath and the folders are created again under the same path.
          txtUserDataLocation.Text = BaseController.NetworkSharePath
          FileLogHelper.ConsolidatedInfoLogEntry("Network Shared Location: " + BaseController.NetworkSharePath)
        Else
          BaseController.NetworkSharePath = String.Empty
        End If

        Me.Update()
        pnl6RegistrationNumber.Focus()

      Case "pnl6RegistrationNumber"
        CurrentState = "pnl7StartInstallation"

        pnl6RegistrationNumber.Visible = False
        pnl6RegistrationNumber.Enabled = False

        pnl7StartInstallation.Visible = True
        pnl7StartInstallation.Enabled = True

        ' The trimmed number must be stored before ProcessRegistrationNumber, which reads it from
        ' BaseController rather than from the text box.
        BaseController.UserEnteredRegistrationNumber = txtRegistrationNumber.Text.Trim
        FileLogHelper.ConsolidatedInfoLogEntry("User entered Registration Number: " + BaseController.UserEnteredRegistrationNumber)
        ProcessRegistrationNumber()
        Me.Update()
        pnl7StartInstallation.Focus()

      Case "pnl7StartInstallation"
        ' This state has no forward case, so the log call after the Select is skipped for it.
        ' Disabling all three buttons stops navigation while the copy runs.
        CurrentState = "pnl8FileCopy"
        FileLogHelper.ConsolidatedInfoLogEntry("File Copying Begins at : " + DateTime.Now.ToString())

        btnBack.Enabled = False
        btnNext.Enabled = False
        btnCancel.Enabled = False
        ' The wizard is hidden while CopyProgressForm runs as a modal dialog. It is shown again at
        ' the end of this case, whatever the result.
        Me.Hide()
        Dim hasSetupAborted As Boolean = False

        Try
          ' Only an OK result runs the steps after copying. Any other result counts as a user
          ' abort. An exception in any step skips the remaining steps, is logged and shown, and
          ' leaves hasSetupAborted False, so the finish text is built only from
          ' AppConstants.ErrorsOccured.
          If CopyProgressForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            System.Threading.Thread.Sleep(300)
            ' Both OCX files are registered with the tool path read from the "RegSvr" key in the
            ' application config file.
            OcxRegistrationHelper.RegisterOcxControls("RICHTX32.OCX", System.Configuration.ConfigurationManager.AppSettings("RegSvr"))
            System.Threading.Thread.Sleep(300)
            OcxRegistrationHelper.RegisterOcxControls("MSCOMCTL.OCX", System.Configuration.ConfigurationManager.AppSettings("RegSvr"))
            FileLogHelper.WriteTAUserInfoIniFile()
            FileLogHelper.ConsolidatedInfoLogEntry("TAUSerInfo.ini file created.")
            FileLogHelper.ConsolidatedInfoLogEntry("Finishing Installation: " + DateTime.Now.ToString())
            System.Threading.Thread.Sleep(300)

            ' Copies the installer's staging folder under the per-user AppData into the common
            ' application data location.
            IOHelper.CopySourceFiles(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "TypeAbilityInstaller"), BaseController.CommonApplicationDataLocation, True, False)
            ' Shared-network content is copied only when the location screen set NetworkSharePath
            ' to a non-empty path.
            If BaseController.NetworkSharePath <> "" Then
              IOHelper.CopySourceFiles(Application.StartupPath + "\Content\NetShared", BaseController.NetworkSharePath, False, False)
            End If
            IOHelper.CreateDirectory(BaseController.UserDataLocation + "\Student Records")
            IOHelper.CreateApplicationDesktopShortcut(BaseController.ProgramFilesLocation)
            IOHelper.GrantProgramDataAccessPermission()

            ' Start menu entries are created for every OSVersion value except "8".
            If (Not BaseController.OSVersion = "8") Then
              ' Start Menu
              IOHelper.CreateApplicationStartMenu(Environment.GetFolderPath(Environment.SpecialFolder.CommonProgramFiles), BaseController.ProgramFilesLocation, BaseController.UserDataLocation)
            End If
            RegistryHelper.AddInformationToAddRemoveProgram()
          Else
            hasSetupAborted = True
            FileLogHelper.ConsolidatedInfoLogEntry("Installation Aborted by User " + DateTime.Now.ToString())
          End If
        Catch ex As Exception
          FileLogHelper.ConsolidatedErrorLogEntry(String.Format("Error Occurred: {0}", ex.Message))
          MessageBox.Show(String.Format("Some Error Occurred while Installing TypeAbility Application " & vbCrLf & " {0}", ex.Message), "TypeAbility Installation", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Runs for success, abort and exception alike, so the finish screen is always filled in
        ' before it is shown.
        DisplayErrors(hasSetupAborted)
        ' Turning the prompt off makes the Cancel button, now labelled Finish, exit without
        ' asking.
        AppConstants.ExitPrompt = False

        pnl7StartInstallation.Visible = False
        pnl7StartInstallation.Enabled = False

        pnl8FinishSetup.Visible = True
        pnl8FinishSetup.Enabled = True
        btnCancel.Enabled = True
        btnCancel.Text = "Finish"

        Me.Update()
        Me.Show()

    End Select
    ' The log text drops the "pnl" prefix, so "pnl3JawsVersionChoice" is logged as
    ' "3JawsVersionChoice".
    If CurrentState <> "pnl8FileCopy" Then
      FileLogHelper.WriteLogEntry("User moved Forward to Screen: " + CurrentState.Replace("pnl", ""))
    End If
  End Sub

  ''' <summary>
  ''' The abort header replaces any success or error header, but the error list is still filled in.
  ''' With errors "A" and "B" the box reads "...occurred: - A", a newline, then " - B", because the
  ''' heading has no newline after it.
  ''' </summary>
  Public Sub DisplayErrors(ByVal isSetupAborted As Boolean)
    txtFinishErrors.Text = String.Empty
    If AppConstants.ErrorsOccured.Count > 0 Then
      txtFinishErrors.Text = "TypeAbility " + BaseController.TypeAbilityVersion + " installed but following error(s) occurred:"
      For Each errorStr As String In AppConstants.ErrorsOccured
        txtFinishErrors.Text += " - " + errorStr + Environment.NewLine
      Next
    End If
    If isSetupAborted Then
      lblFinishHeader.Text = "TypeAbility " + BaseController.TypeAbilityVersion + " installation aborted by user."
    Else
      If AppConstants.ErrorsOccured.Count <= 0 Then
        lblFinishHeader.Text = "TypeAbility " + BaseController.TypeAbilityVersion + " installed successfully on your computer"
        isSuccessfulInstallation = True
      Else
        lblFinishHeader.Text = "TypeAbility " + BaseController.TypeAbilityVersion + " installation was completed with some errors"
      End If
    End If
  End Sub

  ''' <summary>
  ''' Mirrors MoveStateForward but checks nothing and undoes nothing. Created folders,
  ''' NetworkSharePath and the stored version choices stay as they are. For a state with no case,
  ''' such as pnl1Welcome, only the log line runs.
  ''' </summary>
  Private Sub MoveStateBackward()
    Select Case CurrentState

      Case "pnl7StartInstallation"
        CurrentState = "pnl6RegistrationNumber"

        pnl7StartInstallation.Visible = False
        pnl7StartInstallation.Enabled = False

        pnl6RegistrationNumber.Visible = True
        pnl6RegistrationNumber.Enabled = True
        Me.Update()
        pnl6RegistrationNumber.Focus()

      Case "pnl6RegistrationNumber"
        CurrentState = "pnl5UserDataLocation"

        pnl6RegistrationNumber.Visible = False
        pnl6RegistrationNumber.Enabled = False

        pnl5UserDataLocation.Visible = True
        pnl5UserDataLocation.Enabled = True
        Me.Update()
        pnl5UserDataLocation.Focus()

      Case "pnl5UserDataLocation"
        CurrentState = "pnl4JawsVersionConfirm"

        pnl5UserDataLocation.Visible = False
        pnl5UserDataLocation.Enabled = False

        pnl4JawsVersionConfirm.Visible = True
        pnl4JawsVersionConfirm.Enabled = True
        Me.Update()
        pnl4JawsVersionConfirm.Focus()

      Case "pnl4JawsVersionConfirm"
        CurrentState = "pnl3JawsVersionChoice"

        pnl4JawsVersionConfirm.Visible = False
        pnl4JawsVersionConfirm.Enabled = False

        pnl3JawsVersionChoice.Visible = True
        pnl3JawsVersionChoice.Enabled = True
        Me.Update()
        pnl3JawsVersionChoice.Focus()

      Case "pnl3JawsVersionChoice"
        CurrentState = "pnl2_1InstallationChoice"

        pnl3JawsVersionChoice.Visible = False
        pnl3JawsVersionChoice.Enabled = False

        pnl2_1InstallationChoice.Visible = True
        pnl2_1InstallationChoice.Enabled = True
        Me.Update()
        pnl2_1InstallationChoice.Focus()

      Case "pnl2_1InstallationChoice"
        CurrentState = "pnl2Agreement"

        pnl2_1InstallationChoice.Visible = False
        pnl2_1InstallationChoice.Enabled = False

        pnl2Agreement.Visible = True
        pnl2Agreement.Enabled = True
        ' Going back onto the agreement screen restores its Yes/No captions. Going back again to
        ' the welcome screen restores Next/Cancel.
        btnNext.Text = "&Yes"
        btnCancel.Text = "&No"
        rtbAggrementTerms.Visible = True
        rtbAggrementTerms.Enabled = True

        Me.Update()
        rtbAggrementTerms.Focus()

      Case "pnl2Agreement"
        CurrentState = "pnl1Welcome"

        ' Back is disabled on the first screen, because there is no backward case for pnl1Welcome.
        btnBack.Enabled = False

        pnl2Agreement.Visible = False
        pnl2Agreement.Enabled = False

        pnl1Welcome.Visible = True
        pnl1Welcome.Enabled = True
        btnNext.Text = "&Next"
        btnCancel.Text = "&Cancel"
        rtbAggrementTerms.Visible = False
        rtbAggrementTerms.Enabled = False
        Me.Update()
        pnl1Welcome.Focus()

    End Select
    FileLogHelper.WriteLogEntry("User moved Backward to Screen: " + CurrentState.Replace("pnl", ""))
  End Sub

  ''' <summary>
  ''' Matches each list item to table rows by the "Name" column, using text comparison because of
  ''' Option Compare Text, and sets "isChecked" from the item's check state. It rebuilds the
  ''' confirmation label with one checked name per line. Every row of the other product's table is
  ''' cleared, so only one product's versions stay selected. An empty list changes nothing and
  ''' leaves the old label text.
  ''' </summary>
  Private Sub UpdateCheckedJawsVersions()
    If chkLstJawsVersions.Items.Count > 0 Then
      Me.lblChoosenJawsVersions.Text = String.Empty
      If AppConstants.InstallationType = "JAWS" Then
        For indx As Integer = 0 To chkLstJawsVersions.Items.Count - 1
          Dim isItemChecked As Boolean = chkLstJawsVersions.GetItemCheckState(indx) = CheckState.Checked
          For Each jawsVersionRow As DataRow In AppConstants.JawsVersoinDetails.Rows
            If (jawsVersionRow.Item("Name").ToString() = chkLstJawsVersions.Items(indx).ToString()) Then
              If (isItemChecked) Then
                jawsVersionRow.Item("isChecked") = True
                Me.lblChoosenJawsVersions.Text += chkLstJawsVersions.Items(indx).ToString() + Environment.NewLine
                FileLogHelper.ConsolidatedInfoLogEntry(chkLstJawsVersions.Items(indx).ToString() + " Checked/Selected by User")

              Else
                jawsVersionRow.Item("isChecked") = False
              End If
            End If
          Next
        Next
        ' The MAGic rows are cleared, so a choice made earlier on the MAGic path cannot carry over
        ' into this install.
        For Each magicVersionRow As DataRow In AppConstants.MagicVersionDetails.Rows
          magicVersionRow.Item("isChecked") = False
        Next
      Else
        For indx As Integer = 0 To chkLstJawsVersions.Items.Count - 1
          Dim isItemChecked As Boolean = chkLstJawsVersions.GetItemCheckState(indx) = CheckState.Checked
          For Each magicVersionRow As DataRow In AppConstants.MagicVersionDetails.Rows
            If (magicVersionRow.Item("Name").ToString() = chkLstJawsVersions.Items(indx).ToString()) Then
              If (isItemChecked) Then
                magicVersionRow.Item("isChecked") = True
                Me.lblChoosenJawsVersions.Text += chkLstJawsVersions.Items(indx).ToString() + Environment.NewLine
                FileLogHelper.ConsolidatedInfoLogEntry(chkLstJawsVersions.Items(indx).ToString() + " Checked/Selected by User")
              Else
                magicVersionRow.Item("isChecked") = False
              End If
            End If
          Next
        Next
        For Each jawsVersionRow As DataRow In AppConstants.JawsVersoinDetails.Rows
          jawsVersionRow.Item("isChecked") = False
        Next
      End If
    End If
  End Sub

  ''' <summary>
  ''' Lists only rows whose "isInstalled" is True, each added already checked. The list is cleared
  ''' first, so earlier unchecks are lost each time the choice screen is passed.
  ''' </summary>
  Private Sub DisplayInstalledJawsVersion()
    chkLstJawsVersions.Items.Clear()
    If AppConstants.InstallationType = "JAWS" Then
      For Each jawsVersionRow As DataRow In AppConstants.JawsVersoinDetails.Rows
        If (jawsVersionRow.Item("isInstalled") = True) Then
          chkLstJawsVersions.Items.Add(jawsVersionRow.Item("Name").ToString(), True)
        End If
      Next
    Else
      For Each magicVersionRow As DataRow In AppConstants.MagicVersionDetails.Rows
        If (magicVersionRow.Item("isInstalled") = True) Then
          chkLstJawsVersions.Items.Add(magicVersionRow.Item("Name").ToString(), True)
        End If
      Next
    End If
  End Sub

  ''' <summary>
  ''' If the license file is missing, the text box keeps whatever text it already had.
  ''' </summary>
  Private Sub DisplayLicenseTerms()
    Dim TermsFile As String = IO.Path.Combine(Application.StartupPath, "Content\AppData\License.txt")
    If File.Exists(TermsFile) Then
      Me.rtbAggrementTerms.Text = File.ReadAllText(TermsFile)
    End If
  End Sub

  Private Sub btnBack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBack.Click
    MoveStateBackward()
    
  End Sub

  Private Sub btnNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNext.Click
    MoveStateForward()
  End Sub

  ''' <summary>
  ''' While AppConstants.ExitPrompt is True, exiting needs a Yes. After installation this button
  ''' reads Finish. The What's New file for the chosen type opens in WordPad only after a successful
  ''' install, and there is a short pause before the application exits.
  ''' </summary>
  Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
    If AppConstants.ExitPrompt Then
      Dim res = MessageBox.Show("Are you sure you want to exit?", "Exit Setup", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
      If res = Windows.Forms.DialogResult.Yes Then
        Application.Exit()
      End If
    Else
      If isSuccessfulInstallation Then
        If AppConstants.InstallationType = "JAWS" Then
          IOHelper.LaunchWordPad(IO.Path.Combine(BaseController.ProgramFilesLocation, "Whats New in TypeAbility 4 for JAWS.rtf"))
        Else
          IOHelper.LaunchWordPad(IO.Path.Combine(BaseController.ProgramFilesLocation, "Whats New in TypeAbility 4 for MAGic.rtf"))
        End If
        System.Threading.Thread.Sleep(200)
      End If
      Application.Exit()
    End If
  End Sub

  ''' <summary>
  ''' A cancelled dialog leaves the text box as it was. Choosing D:\Data gives D:\Data\TypeAbility,
  ''' while a path that already ends in "\TypeAbility" is kept unchanged.
  ''' </summary>
  Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBrowse.Click
    If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
      txtUserDataLocation.Text = dlg.SelectedPath
      If Not txtUserDataLocation.Text.EndsWith("\TypeAbility") Then
        txtUserDataLocation.Text = txtUserDataLocation.Text + "\TypeAbility"
      End If
    End If
  End Sub

  ''' <summary>
  ''' Reads the horizontal DPI from a temporary Graphics object and disposes it at once. Only a
  ''' value of exactly 120 resizes the form to 1010 by 650. Any other DPI keeps the designer size.
  ''' </summary>
  Private Sub AdjustFormSizePerDpiSettings()
    Dim graphics As Graphics = Me.CreateGraphics()
    Dim dpi As Single = graphics.DpiX
    graphics.Dispose()
    If (dpi = 120) Then
      Me.Height = 650
      Me.Width = 1010
    End If
  End Sub

  ''' <summary>
  ''' Both version files are read in turn to label the two radio buttons, so after Load
  ''' BaseController.TypeAbilityVersion holds the JAWS value until the choice screen reads it again.
  ''' </summary>
  Private Sub WizardForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
    AdjustFormSizePerDpiSettings()
    CurrentState = "pnl1Welcome"
    IOHelper.GetTypeAbilityVersion(IO.Path.Combine(Application.StartupPath, "Content\ProgramFilesMagic\VersionInfo.ini"))
    rdoMagic.Text = "MAGic" + " - TypeAbility " + BaseController.TypeAbilityVersion + " for MAGic 10.5 and Above"
    IOHelper.GetTypeAbilityVersion(IO.Path.Combine(Application.StartupPath, "Content\ProgramFilesJaws\VersionInfo.ini"))
    rdoJaws.Text = "JAWS" + " - TypeAbility " + BaseController.TypeAbilityVersion + " for JAWS 8.0 and Above"
    isSuccessfulInstallation = False
    btnBack.Enabled = False
    dlg = New FolderBrowserDialog()
    dlg.ShowNewFolderButton = False
    DisplayLicenseTerms()
    ' The text box starts at the default path, which the location screen treats as "unchanged"
    ' when it decides whether a network share is used.
    txtUserDataLocation.Text = BaseController.UserDataLocation
    IOHelper.CreateDirectory(BaseController.UserDataLocation)
  End Sub

  ''' <summary>
  ''' Empty or non-numeric input leaves passCode at 0, giving 700 / 7 = 100. "/" divides as floating
  ''' point and CInt rounds to the nearest integer. An input of 3 gives 703 / 7 = 100.43, stored as
  ''' 100. An input of 4 gives 704 / 7 = 100.57, stored as 101.
  ''' </summary>
  Private Shared Sub ProcessRegistrationNumber()
    Dim passCode As Integer = 0

    If (Not [String].IsNullOrEmpty(BaseController.UserEnteredRegistrationNumber)) Then
      If (Not Integer.TryParse(BaseController.UserEnteredRegistrationNumber, passCode)) Then
        passCode = 0
      End If
    End If
    Dim DecodedNumber As Integer = CInt((passCode + 700) / 7)
    BaseController.DecodedRegistrationNumber = DecodedNumber
  End Sub

  Private Sub txtUserDataLocation_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUserDataLocation.TextChanged

  End Sub

  Private Sub txtUserDataLocation_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUserDataLocation.Leave


  End Sub

End Class
