''' <summary>
''' Process-wide settings held in shared fields, read by AppConstants when it builds its folder
''' tables and by FileLogHelper when it writes the user info file. Apart from the version string,
''' none of them gets a value here, so each must be assigned before those reads.
''' </summary>
Public Class BaseController
    Public Shared LoggedInUserName As String
    Public Shared OSVersion As String
    Public Shared isOperatingSystem64Bit As Boolean
    Public Shared JAWSInstalledVersion As String
    Public Shared UserDataLocation As String
    Public Shared ProgramFilesLocation As String
    Public Shared UserEnteredRegistrationNumber As String
    Public Shared DecodedRegistrationNumber As String

    Public Shared CommonApplicationDataLocation As String
    Public Shared LocalApplicationDataLocation As String

    Public Shared CommonApplicationDataLocationOnly As String
    Public Shared UserDataLocationOnly As String

    Public Shared SelectedJAWSVersion As New List(Of String)
    Public Shared NetworkSharePath As String

    Public Shared ProgramFilesYesAccessibilityLocation As String
    Public Shared OsSystemFolderLocation

    Public Shared TypeAbilityVersion As String = "4.3.0"
End Class
