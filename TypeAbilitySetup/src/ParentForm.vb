Imports TypeAbility_Setup.Controller
Imports System.Configuration

Public Class ParentForm

    ''' <summary>
    ''' Runs the same setup sequence as SilentInstaller.Install, but loads both the JAWS and the
    ''' MAGic version lists because the product is not chosen yet, then hands control to the wizard.
    ''' </summary>
    Private Sub ParentForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        AppConstants.InstallationType = "JAWS"
        lblHeading.Text = "TypeAbility Install"
        AppConstants.EventLoggerObj.InitializeEventLogger()
        AppConstants.ExitPrompt = True
        BaseController.NetworkSharePath = String.Empty
        IOHelper.CreateDirectory(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "TypeAbilityInstaller"))
        FileLogHelper.InitializeLogFile()
        OperatingSystemHelper.GetSystemVariables()
        ' Integer.Parse throws if either display-count setting is missing or not a number, and
        ' nothing here catches it, so the load stops before the wizard is shown.
        RegistryHelper.GetInstalledJawsVersions(Integer.Parse(ConfigurationManager.AppSettings("MaxJawVersionDisplayCount")))
        RegistryHelper.GetInstalledMagicVersions(Integer.Parse(ConfigurationManager.AppSettings("MaxMAGicVersionDisplayCount")))
        Dim obj As WizardForm = New WizardForm()
        obj.MdiParent = Me
        obj.Show()
    End Sub
End Class
