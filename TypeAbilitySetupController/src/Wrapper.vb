' Reads details of each install reported by a native setup utility DLL and turns them into
' DataTables for the rest of the program. The Shared P/Invoke declarations expose the DLL's count,
' major-version and string lookups, each addressed by a zero-based install index, and the string
' lookups write into caller-supplied StringBuilder buffers. One builder keeps installs of major
' version 13 and up, flags 13 to 16 as pre-17, sorts by display name descending and caps the row
' count from configuration. The other keeps installs whose major version matches an entry in a
' shared constants table and names each row for that pairing.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports System.Security.Permissions
Imports System.Runtime.InteropServices

''' <summary>
''' Holds the native entry points and the two table builders; every member is Shared, so there is no
''' instance state and the buffers exist only inside each call.
''' </summary>
Public Class Wrapper

#Region "Variables"

#End Region


    ' Get Version Count
    <DllImport("JAWSSetupUtility.dll", EntryPoint:="GetNumberOfJAWSVersionsInstalled")>
    Public Shared Function GetNumberOfJAWSVersionsInstalled() As Integer
    End Function

    ' Get Running Jaws versions...
    <DllImport("JAWSSetupUtility.dll", EntryPoint:="GetIndexOfRunningJAWS")>
    Public Shared Function GetIndexOfRunningJAWS() As Integer
    End Function

    ' Get Version
    <DllImport("JAWSSetupUtility.dll", EntryPoint:="GetProductMajorVersion")>
    Public Shared Function GetProductMajorVersion(index As Integer) As Integer
    End Function

    ' Get Product Name
    <DllImport("JAWSSetupUtility.dll", EntryPoint:="GetDisplayName")>
    Public Shared Sub GetDisplayName(index As Integer, <MarshalAs(UnmanagedType.LPWStr)> displayName As StringBuilder)
    End Sub

    ' Get Primary Language
    <DllImport("JAWSSetupUtility.dll", EntryPoint:="GetPrimaryLanguage")>
    Public Shared Sub GetPrimaryLanguage(index As Integer, <MarshalAs(UnmanagedType.LPWStr)> primaryLanguage As StringBuilder)
    End Sub

    ' Get Secondary Language
    <DllImport("JAWSSetupUtility.dll", EntryPoint:="GetSecondaryLanguage")>
    Public Shared Sub GetSecondaryLanguage(index As Integer, <MarshalAs(UnmanagedType.LPWStr)> secondaryLanguage As StringBuilder)
    End Sub

    ' Get Product Folder
    <DllImport("JAWSSetupUtility.dll", EntryPoint:="GetProgramFolder")>
    Public Shared Sub GetProgramFolder(index As Integer, <MarshalAs(UnmanagedType.LPWStr)> programFolder As StringBuilder)
    End Sub

    ' Get Scripts Folder
    <DllImport("JAWSSetupUtility.dll", EntryPoint:="GetScriptsFolder")>
    Public Shared Sub GetScriptsFolder(index As Integer, <MarshalAs(UnmanagedType.LPWStr)> scriptsFolder As StringBuilder)
    End Sub

    ' Get Shared Settings Folder
    <DllImport("JAWSSetupUtility.dll", EntryPoint:="GetSharedSettingsFolder")>
    Public Shared Sub GetSharedSettingsFolder(index As Integer, <MarshalAs(UnmanagedType.LPWStr)> language As StringBuilder, <MarshalAs(UnmanagedType.LPWStr)> sharedSettingsFolder As StringBuilder)
    End Sub

    ' Get User Settings Folder
    <DllImport("JAWSSetupUtility.dll", EntryPoint:="GetUserSettingsFolder")>
    Public Shared Sub GetUserSettingsFolder(index As Integer, <MarshalAs(UnmanagedType.LPWStr)> language As StringBuilder, <MarshalAs(UnmanagedType.LPWStr)> userSettingsFolder As StringBuilder)
    End Sub

    ''' <summary>
    ''' Returns one row per install of major version 13 or later, ordered by Name descending and
    ''' limited to the configured count, with isChecked set to False in every row.
    ''' </summary>
    Public Shared Function GetInstalledJawsVersionDetails() As DataTable
        ' Integer.Parse throws if this app setting is absent or is not a whole number, so the
        ' setting must be configured before this runs.
        Dim maxJawVersionDisplayCount As Integer = Integer.Parse(Configuration.ConfigurationManager.AppSettings("MaxJawVersionDisplayCount"))
        Dim jawsVersionCount As Integer
        Dim tempDt As New DataTable
        With tempDt
            .Columns.Add("MajorVersion", GetType(String))
            .Columns.Add("Name", GetType(String))
            .Columns.Add("PrimaryLanguage", GetType(String))
            .Columns.Add("ProgramFolderPath", GetType(String))
            .Columns.Add("ScriptFolderPath", GetType(String))
            .Columns.Add("SharedSettingsPath", GetType(String))
            .Columns.Add("UserSettingPath", GetType(String))
            .Columns.Add("isChecked", GetType(Boolean))
            .Columns.Add("isPre17", GetType(Boolean))
        End With

        ' Get Display Name...
        Dim displayName As New StringBuilder(128)

        ' Get Primary Language...
        Dim primaryLanguage As New StringBuilder(128)

        ' Get Product Folder...
        Dim productFolder As New StringBuilder(128)

        ' Get Scripts Folder...
        Dim scriptsFolder As New StringBuilder(128)

        ' Get Shared Settings Folder...
        Dim sharedSettingsFolder As New StringBuilder(128)

        ' Get User Settings Folder...
        Dim userSettingsFolder As New StringBuilder(128)

        Dim isPre17 As Boolean

        ' The DLL returns a count, so the last index is the count minus one; with zero installs
        ' this is -1, the loop body never runs and the result is an empty table.
        jawsVersionCount = GetNumberOfJAWSVersionsInstalled() - 1
        For index As Integer = 0 To jawsVersionCount
            GetDisplayName(index, displayName)
            Dim majorVersion As Integer = GetProductMajorVersion(index)
            GetPrimaryLanguage(index, primaryLanguage)
            GetProgramFolder(index, productFolder)
            GetScriptsFolder(index, scriptsFolder)
            ' Must follow GetPrimaryLanguage, because the buffer it fills is passed in as the
            ' language argument to both settings-folder lookups; reordering would pass the
            ' previous install's language, or nothing on the first pass.
            GetSharedSettingsFolder(index, primaryLanguage, sharedSettingsFolder)
            GetUserSettingsFolder(index, primaryLanguage, userSettingsFolder)
            ' The flag is declared outside the loop, so it is reset here to stop a pre-17 result
            ' carrying over to the next install.
            isPre17 = False
            ' Installs below 13 get no row, 13 to 16 are flagged, and 17 or later are not flagged:
            ' for example 15 gives isPre17 True, 17 gives False and 12 is dropped.
            If majorVersion >= 13 Then
                If majorVersion < 17 Then isPre17 = True

                tempDt.Rows.Add(majorVersion.ToString, displayName, primaryLanguage,
                                productFolder, scriptsFolder, sharedSettingsFolder,
                                userSettingsFolder, False, isPre17)
            End If
        Next
        ' The sort compares the Name text, so the order follows display-name characters rather
        ' than numeric version; ToTable on the next line turns that view order into a new table.
        tempDt.DefaultView.Sort = "Name" & " " & "DESC"
        tempDt = tempDt.DefaultView.ToTable
        Dim counter As Integer = 0
        Dim finalJawsInstallDt As New DataTable
        ' Clone copies only the column schema, so the result starts empty with the same nine
        ' columns.
        finalJawsInstallDt = tempDt.Clone
        finalJawsInstallDt.Rows.Clear()
        For Each item As DataRow In tempDt.Rows
            ' Copies each sorted row in order, resetting isChecked to False.
            finalJawsInstallDt.Rows.Add(item("MajorVersion").ToString,
                                        item("Name").ToString,
                                        item("PrimaryLanguage").ToString,
                                        item("ProgramFolderPath").ToString,
                                        item("ScriptFolderPath").ToString,
                                        item("SharedSettingsPath").ToString,
                                        item("UserSettingPath").ToString,
                                        False,
                                        item("isPre17").ToString)
            'logic to restrict more than maxJawVersionDisplayCount versions of jaws
            counter += 1
            ' Stops once the counter equals the configured maximum: with a maximum of 3, the third
            ' copied row makes counter 3, 3 > 2, and the loop exits. Because the check follows the
            ' add, a maximum of 0 or less still yields one row.
            If counter > (maxJawVersionDisplayCount - 1) Then
                ' This entry is logged whenever the cap is reached, even when no rows were left
                ' beyond it.
                FileLogHelper.ConsolidatedInfoLogEntry("Max. Display Count(" & maxJawVersionDisplayCount.ToString() & ") reached for JAWS Installation")
                Exit For
            End If
            'End of logic to restrict more than maxJawVersionDisplayCount versions of jaws
        Next
        Return finalJawsInstallDt
    End Function

    ''' <summary>
    ''' Builds one row for each pairing of an install with a constants-table entry of equal major
    ''' version; unlike the method above it applies no version floor, sort or row cap, and isPre17
    ''' is always False.
    ''' </summary>
    Public Shared Function GetInstalledJawsVersionDetailsForZoomText() As DataTable
        Dim jawsVersionCount As Integer

        Dim tempDtForZoomText As New DataTable
        With tempDtForZoomText
            .Columns.Add("MajorVersion", GetType(String))
            .Columns.Add("Name", GetType(String))
            .Columns.Add("PrimaryLanguage", GetType(String))
            .Columns.Add("ProgramFolderPath", GetType(String))
            .Columns.Add("ScriptFolderPath", GetType(String))
            .Columns.Add("SharedSettingsPath", GetType(String))
            .Columns.Add("UserSettingPath", GetType(String))
            .Columns.Add("isChecked", GetType(Boolean))
            .Columns.Add("isPre17", GetType(Boolean))
        End With

        ' Get Display Name...
        Dim displayName As New StringBuilder(128)

        ' Get Primary Language...
        Dim primaryLanguage As New StringBuilder(128)

        ' Get Product Folder...
        Dim productFolder As New StringBuilder(128)

        ' Get Scripts Folder...
        Dim scriptsFolder As New StringBuilder(128)

        ' Get Shared Settings Folder...
        Dim sharedSettingsFolder As New StringBuilder(128)

        ' Get User Settings Folder...
        Dim userSettingsFolder As New StringBuilder(128)

        jawsVersionCount = GetNumberOfJAWSVersionsInstalled() - 1
        For index As Integer = 0 To jawsVersionCount
            GetDisplayName(index, displayName)
            Dim majorVersion As Integer = GetProductMajorVersion(index)
            GetPrimaryLanguage(index, primaryLanguage)
            GetProgramFolder(index, productFolder)
            GetScriptsFolder(index, scriptsFolder)
            GetSharedSettingsFolder(index, primaryLanguage, sharedSettingsFolder)
            GetUserSettingsFolder(index, primaryLanguage, userSettingsFolder)

            '  ZoomText Version Details
            For Each zoomTextItem As DataRow In AppConstants.ZoomTextVersoinDetails.Rows
                ' Each entry's MajorVersion is parsed on every pass, so a non-numeric entry
                ' throws; several entries with the same major version give several rows for one
                ' install.
                If Integer.Parse(zoomTextItem("MajorVersion")) = majorVersion Then
                    ' Name is built from a fixed prefix, the entry's major version, "with" and the
                    ' install's display name.
                    tempDtForZoomText.Rows.Add(majorVersion.ToString, "ZT Fusion " + zoomTextItem("MajorVersion") + " with " + displayName.ToString, primaryLanguage,
                    productFolder, scriptsFolder, sharedSettingsFolder,
                    userSettingsFolder, False, False)
                End If
            Next
        Next

        ' Rows come back in install-index order and, within each install, in constants-table
        ' order.
        Return tempDtForZoomText

    End Function

End Class
