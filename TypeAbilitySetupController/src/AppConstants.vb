' Holds shared lookup tables and settings for the installer. Two DataTables list candidate
' versions of two host programs, each with a registry key and a data folder. A third table is
' built from the version rows flagged isChecked and pairs each source folder under the startup
' path with its destination. Every table is built lazily on first read and then cached in a shared
' field. BaseController's folder locations must therefore be assigned before the first read, and
' the isChecked flags must be set before SourceAndDestinationFolders is first read.
Option Strict On
Imports System.IO

Public Class AppConstants

    ''' <summary>
    ''' Single logger used by FileLogHelper; its InitializeEventLogger must run before error or
    ''' warning entries are written.
    ''' </summary>
    Public Shared EventLoggerObj As New EventLogger

    Private Shared _JawsVersoinDetails As DataTable = Nothing
    ''' <summary>
    ''' Returns one row per known version, newest first, with both flags starting False; later reads
    ''' return this same instance, so flags changed by callers persist for every later reader.
    ''' </summary>
    Public Shared ReadOnly Property JawsVersoinDetails As DataTable
        Get
            ' The table is rebuilt only when it is missing or has been emptied.
            If _JawsVersoinDetails Is Nothing OrElse _JawsVersoinDetails.Rows.Count <= 0 Then
                _JawsVersoinDetails = New DataTable
                _JawsVersoinDetails.Columns.Add("Name", GetType(String))
                _JawsVersoinDetails.Columns.Add("RegKey", GetType(String))
                _JawsVersoinDetails.Columns.Add("isInstalled", GetType(Boolean))
                _JawsVersoinDetails.Columns.Add("isChecked", GetType(Boolean))
                _JawsVersoinDetails.Columns.Add("Path", GetType(String))
                _JawsVersoinDetails.Columns.Add("isPre17", GetType(Boolean))


                ' Each Path is rooted at CommonApplicationDataLocationOnly as it stands at this
                ' first read, so a later change to that field never reaches the cached rows. The
                ' last column is False for the first two rows and True for every older row, and
                ' SourceAndDestinationFolders uses it to choose the folder layout.
                _JawsVersoinDetails.Rows.Add("JAWS18", "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\JAWS18.exe", False, False, Path.Combine(BaseController.CommonApplicationDataLocationOnly, "Freedom Scientific\JAWS\18.0"), False)
                _JawsVersoinDetails.Rows.Add("JAWS17", "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\JAWS17.exe", False, False, Path.Combine(BaseController.CommonApplicationDataLocationOnly, "Freedom Scientific\JAWS\17.0"), False)
                _JawsVersoinDetails.Rows.Add("JAWS16", "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\JAWS16.exe", False, False, Path.Combine(BaseController.CommonApplicationDataLocationOnly, "Freedom Scientific\JAWS\16.0"), True)
                _JawsVersoinDetails.Rows.Add("JAWS15", "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\JAWS15.exe", False, False, Path.Combine(BaseController.CommonApplicationDataLocationOnly, "Freedom Scientific\JAWS\15.0"), True)
                _JawsVersoinDetails.Rows.Add("JAWS14", "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\JAWS14.exe", False, False, Path.Combine(BaseController.CommonApplicationDataLocationOnly, "Freedom Scientific\JAWS\14.0"), True)
                _JawsVersoinDetails.Rows.Add("JAWS13", "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\JAWS13.exe", False, False, Path.Combine(BaseController.CommonApplicationDataLocationOnly, "Freedom Scientific\JAWS\13.0"), True)
                _JawsVersoinDetails.Rows.Add("JAWS12", "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\JAWS12.exe", False, False, Path.Combine(BaseController.CommonApplicationDataLocationOnly, "Freedom Scientific\JAWS\12.0"), True)
                _JawsVersoinDetails.Rows.Add("JAWS11", "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\JAWS11.exe", False, False, Path.Combine(BaseController.CommonApplicationDataLocationOnly, "Freedom Scientific\JAWS\11.0"), True)
                _JawsVersoinDetails.Rows.Add("JAWS10", "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\JAWS10.exe", False, False, Path.Combine(BaseController.CommonApplicationDataLocationOnly, "Freedom Scientific\JAWS\10.0"), True)
                _JawsVersoinDetails.Rows.Add("JAWS9", "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\JAWS9.exe", False, False, Path.Combine(BaseController.CommonApplicationDataLocationOnly, "Freedom Scientific\JAWS\9.0"), True)
                _JawsVersoinDetails.Rows.Add("JAWS8", "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\JAWS8.exe", False, False, Path.Combine(BaseController.CommonApplicationDataLocationOnly, "Freedom Scientific\JAWS\8.0"), True)
            End If

            Return _JawsVersoinDetails
        End Get
    End Property

    Private Shared _SourceAndDestinationFolders As DataTable = Nothing
    ''' <summary>
    ''' Builds the copy plan: each row pairs a folder under StartupPath\Content with the folder its
    ''' files go to, plus whether that destination is the OS system folder. StartupPath is used only
    ''' during the build. The three fixed rows at the end are always added, so the table is never
    ''' empty afterwards, and later calls return the cached plan even with another StartupPath or
    ''' changed isChecked flags.
    ''' </summary>
    Public Shared ReadOnly Property SourceAndDestinationFolders(ByVal StartupPath As String) As DataTable
        Get
            If _SourceAndDestinationFolders Is Nothing OrElse _SourceAndDestinationFolders.Rows.Count <= 0 Then
                _SourceAndDestinationFolders = New DataTable
                _SourceAndDestinationFolders.Columns.Add("Source", GetType(String))
                _SourceAndDestinationFolders.Columns.Add("Destination", GetType(String))
                _SourceAndDestinationFolders.Columns.Add("isSystemFolder", GetType(Boolean))


                ' Each checked version row adds five rows, so a shared source such as
                ' ProgramFilesJaws appears once per checked version, twice when two versions are
                ' checked.
                For Each JawsVersion As DataRow In JawsVersoinDetails.Rows
                    ' The flag column is Boolean, so ToString gives "True" or "False" and Parse
                    ' turns it back; rows are seeded with False.
                    If Boolean.Parse(JawsVersion("isChecked").ToString) = True Then
                        ' Rows flagged isPre17 send all three script folders to Path\SETTINGS\enu;
                        ' the other layout splits them into Path\Scripts, Path\Scripts\enu and
                        ' Path\SETTINGS\enu.
                        If Boolean.Parse(JawsVersion("isPre17").ToString) = True Then
                            _SourceAndDestinationFolders.Rows.Add(StartupPath & "\Content\ProgramFilesJaws", BaseController.ProgramFilesLocation, False)
                            ' Path already contains CommonApplicationDataLocationOnly; when that
                            ' location is absolute the stored Path is rooted, so Path.Combine
                            ' returns it with the suffix and ignores its first argument, e.g.
                            ' C:\Data\V gives C:\Data\V\SETTINGS\enu.
                            _SourceAndDestinationFolders.Rows.Add(StartupPath & "\Content\ScriptsForJaws\v16\Scripts\bin", Path.Combine(BaseController.CommonApplicationDataLocationOnly, JawsVersion("Path").ToString & "\SETTINGS\enu"), False)
                            _SourceAndDestinationFolders.Rows.Add(StartupPath & "\Content\ScriptsForJaws\v16\Scripts\enu", Path.Combine(BaseController.CommonApplicationDataLocationOnly, JawsVersion("Path").ToString & "\SETTINGS\enu"), False)
                            _SourceAndDestinationFolders.Rows.Add(StartupPath & "\Content\ScriptsForJaws\v16\Settings\enu", Path.Combine(BaseController.CommonApplicationDataLocationOnly, JawsVersion("Path").ToString & "\SETTINGS\enu"), False)
                            _SourceAndDestinationFolders.Rows.Add(StartupPath & "\Content\Sounds", Path.Combine(BaseController.CommonApplicationDataLocationOnly, JawsVersion("Path").ToString & "\SETTINGS\enu\SOUNDS"), False)
                        Else
                            _SourceAndDestinationFolders.Rows.Add(StartupPath & "\Content\ProgramFilesJaws", BaseController.ProgramFilesLocation, False)
                            _SourceAndDestinationFolders.Rows.Add(StartupPath & "\Content\ScriptsForJaws\v17\Scripts\bin", Path.Combine(BaseController.CommonApplicationDataLocationOnly, JawsVersion("Path").ToString() & "\Scripts"), False)
                            _SourceAndDestinationFolders.Rows.Add(StartupPath & "\Content\ScriptsForJaws\v17\Scripts\enu", Path.Combine(BaseController.CommonApplicationDataLocationOnly, JawsVersion("Path").ToString & "\Scripts\enu"), False)
                            _SourceAndDestinationFolders.Rows.Add(StartupPath & "\Content\ScriptsForJaws\v17\Settings\enu", Path.Combine(BaseController.CommonApplicationDataLocationOnly, JawsVersion("Path").ToString & "\SETTINGS\enu"), False)
                            _SourceAndDestinationFolders.Rows.Add(StartupPath & "\Content\Sounds", Path.Combine(BaseController.CommonApplicationDataLocationOnly, JawsVersion("Path").ToString & "\SETTINGS\enu\SOUNDS"), False)
                        End If
                    End If
                Next

                ' Each checked row here adds three rows; its Path already ends in SETTINGS\enu, so
                ' scripts land there directly and sounds go to its SOUNDS subfolder.
                For Each MagicVersion As DataRow In MagicVersionDetails.Rows
                    If Boolean.Parse(MagicVersion("isChecked").ToString) = True Then
                        _SourceAndDestinationFolders.Rows.Add(StartupPath & "\Content\ProgramFilesMagic", BaseController.ProgramFilesLocation, False)
                        _SourceAndDestinationFolders.Rows.Add(StartupPath & "\Content\ScriptsForMagic", Path.Combine(BaseController.CommonApplicationDataLocationOnly, MagicVersion("Path").ToString), False)
                        _SourceAndDestinationFolders.Rows.Add(StartupPath & "\Content\Sounds", Path.Combine(BaseController.CommonApplicationDataLocationOnly, MagicVersion("Path").ToString & "\SOUNDS"), False)
                    End If
                Next

                ' These three rows are added on every build. With nothing checked the plan has
                ' exactly three rows; with one checked row in each version table it has 5 + 3 + 3
                ' = 11.
                _SourceAndDestinationFolders.Rows.Add(StartupPath & "\Content\AppData", BaseController.CommonApplicationDataLocation, False)
                _SourceAndDestinationFolders.Rows.Add(StartupPath & "\Content\QuizzesTA", Path.Combine(BaseController.CommonApplicationDataLocation, "QuizzesTA"), False)
                ' Only this row sets isSystemFolder True, sending the OCX folder to
                ' OsSystemFolderLocation.
                _SourceAndDestinationFolders.Rows.Add(StartupPath & "\Content\OCX", BaseController.OsSystemFolderLocation, True)
                
            End If

            Return _SourceAndDestinationFolders
        End Get
    End Property



    Private Shared _ErrorsOccured As List(Of String) = Nothing
    ''' <summary>
    ''' Collects messages from FileLogHelper.ConsolidatedErrorLogEntry. The list is replaced only
    ''' while it is missing or empty, so once it holds an entry every read returns the same growing
    ''' list.
    ''' </summary>
    Public Shared ReadOnly Property ErrorsOccured As List(Of String)
        Get
            If _ErrorsOccured Is Nothing OrElse _ErrorsOccured.Count <= 0 Then
                _ErrorsOccured = New List(Of String)()
            End If
            Return _ErrorsOccured
        End Get
    End Property

    Private Shared _InstallationType As String = "JAWS"
    ''' <summary>
    ''' Install mode. WriteTAUserInfoIniFile compares it case-insensitively to choose the key name
    ''' written under [User Grade].
    ''' </summary>
    Public Shared Property InstallationType As String
        Get
            Return _InstallationType
        End Get
        Set(value As String)
            _InstallationType = value
        End Set
    End Property

    Private Shared _MagicVersionDetails As DataTable = Nothing
    ''' <summary>
    ''' Same columns as JawsVersoinDetails but without isPre17, and cached the same way. Each Path
    ''' already ends in SETTINGS\enu, which SourceAndDestinationFolders relies on when it appends
    ''' only SOUNDS or nothing.
    ''' </summary>
    Public Shared ReadOnly Property MagicVersionDetails As DataTable
        Get
            If _MagicVersionDetails Is Nothing OrElse _MagicVersionDetails.Rows.Count <= 0 Then
                _MagicVersionDetails = New DataTable
                _MagicVersionDetails.Columns.Add("Name", GetType(String))
                _MagicVersionDetails.Columns.Add("RegKey", GetType(String))
                _MagicVersionDetails.Columns.Add("isInstalled", GetType(Boolean))
                _MagicVersionDetails.Columns.Add("isChecked", GetType(Boolean))
                _MagicVersionDetails.Columns.Add("Path", GetType(String))

                _MagicVersionDetails.Rows.Add("MAGic13.1", "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\MAGic131.exe", False, False, Path.Combine(BaseController.CommonApplicationDataLocationOnly, "Freedom Scientific\MAGic\13.1\SETTINGS\enu"))
                _MagicVersionDetails.Rows.Add("MAGic13.0", "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\MAGic13.exe", False, False, Path.Combine(BaseController.CommonApplicationDataLocationOnly, "Freedom Scientific\MAGic\13.0\SETTINGS\enu"))
                _MagicVersionDetails.Rows.Add("MAGic12", "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\MAGic12.exe", False, False, Path.Combine(BaseController.CommonApplicationDataLocationOnly, "Freedom Scientific\MAGic\12.0\SETTINGS\enu"))
                _MagicVersionDetails.Rows.Add("MAGic11", "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\MAGic11.exe", False, False, Path.Combine(BaseController.CommonApplicationDataLocationOnly, "Freedom Scientific\MAGic\11.0\SETTINGS\enu"))
                _MagicVersionDetails.Rows.Add("MAGic10.5", "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\MAGic105.exe", False, False, Path.Combine(BaseController.CommonApplicationDataLocationOnly, "Freedom Scientific\MAGic\10.5\SETTINGS\enu"))
            End If

            Return _MagicVersionDetails
        End Get
    End Property

    Public Shared ExitPrompt As Boolean

End Class
