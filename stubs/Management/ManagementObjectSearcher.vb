''' <summary>
''' Stand-in for the WMI query of System.Management, which Mono does not implement: only the members
''' that IOHelper.IsFolderShared calls. It answers "select * from win32_share" with the folders that
''' this machine shares through Samba: one share of Type "0" for each section of smb.conf
''' (SMB_CONF_PATH when set, else /etc/samba/smb.conf) that has a path.
''' </summary>
Public Class ManagementObjectSearcher
    Private ReadOnly _QueryString As String

    Public Sub New(ByVal QueryString As String)
        _QueryString = QueryString
    End Sub

    Public Function [Get]() As List(Of ManagementObject)
        If Not _QueryString.ToLower().Contains("win32_share") Then
            Throw New NotSupportedException("Only win32_share is answered here: " & _QueryString)
        End If
        Dim ConfPath As String = If(Environment.GetEnvironmentVariable("SMB_CONF_PATH"), "/etc/samba/smb.conf")
        Dim SharedPaths As New Dictionary(Of String, String)
        Dim Section As String = String.Empty
        If IO.File.Exists(ConfPath) Then
            For Each Line As String In IO.File.ReadAllLines(ConfPath)
                Line = Line.Trim()
                If Line.StartsWith("[") Then
                    Section = Line
                ElseIf Line.Contains("=") AndAlso Line.Split("="c)(0).Trim().ToLower() = "path" Then
                    SharedPaths(Section) = Line.Substring(Line.IndexOf("="c) + 1).Trim()
                End If
            Next
        End If

        Dim Shares As New List(Of ManagementObject)
        For Each SharedPath As KeyValuePair(Of String, String) In SharedPaths
            Dim Share As New ManagementObject()
            Share("Type") = "0"
            Share("Path") = SharedPath.Value
            Shares.Add(Share)
        Next
        Return Shares
    End Function
End Class

Public Class ManagementObject
    Private ReadOnly _Properties As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

    Default Public Property Item(ByVal PropertyName As String) As Object
        Get
            Return _Properties(PropertyName)
        End Get
        Set(value As Object)
            _Properties(PropertyName) = value
        End Set
    End Property
End Class
