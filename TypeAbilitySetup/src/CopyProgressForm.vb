Option Compare Text
Imports System.IO
Imports System.Security.AccessControl
Imports System.Security.Principal
Imports TypeAbility_Setup.Controller
Imports System.Configuration
Public Class CopyProgressForm

    ''' <summary>
    ''' Sum of the files directly inside every existing source folder; ProgressChanged divides by it
    ''' to turn the copied count into a percentage.
    ''' </summary>
    Dim totalFileCount As Integer = 0
    ''' <summary>
    ''' Running count of copied files, sent to ReportProgress as the progress value in place of a
    ''' real percentage.
    ''' </summary>
    Dim copiedFileCount As Integer = 0
    ''' <summary>
    ''' Written by the worker thread after each copy and read on the UI thread in ProgressChanged to
    ''' show the file name.
    ''' </summary>
    Dim currentFile As String
    ''' <summary>
    ''' Set only by the Cancel button; the worker checks it before each folder row and before each
    ''' file.
    ''' </summary>
    Dim stopFlag As Boolean
    ''' <summary>
    ''' Holds only the destination folders this run created, so cleanup after a cancel never deletes
    ''' folders that already existed.
    ''' </summary>
    Dim createdFolders As New List(Of String)
    ''' <summary>
    ''' Counts only top-level files, matching what DoWork copies; a missing source folder is logged
    ''' and skipped here and again in DoWork.
    ''' </summary>
    Private Sub PrepareFilesDataToMove()
        totalFileCount = 0
        ''Prepare the Paths list to be copied.
        For Each sourceDestination As DataRow In AppConstants.SourceAndDestinationFolders(Application.StartupPath).Rows
            Dim sourcePath As New DirectoryInfo(sourceDestination("Source").ToString())
            If Not sourcePath.Exists Then
                FileLogHelper.ConsolidatedErrorLogEntry("Source folder not found: " & sourceDestination("Source").ToString())
            Else
                Dim dirSecurity As DirectorySecurity = sourcePath.GetAccessControl()
                dirSecurity.SetAccessRuleProtection(True, True)
                'Get the Total File Count
                Dim files As FileInfo() = sourcePath.GetFiles()
                totalFileCount += files.Length
            End If
        Next
        FileLogHelper.ConsolidatedInfoLogEntry("Total files to copy : " & totalFileCount.ToString)
    End Sub


    ''' <summary>
    ''' For each row, makes sure the destination exists and grants Everyone read and execute on it
    ''' unless the row is a system folder, then copies each source file over any existing copy.
    ''' </summary>
    Private Sub bgWorkerProgress_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgWorkerProgress.DoWork
        For Each sourceDestination As DataRow In AppConstants.SourceAndDestinationFolders(Application.StartupPath).Rows
            ' we are taking System Current path as Source
            If stopFlag Then
                ' CancelAsync followed by Return ends the worker normally, so RunWorkerCompleted
                ' detects the cancel through stopFlag rather than e.Cancelled.
                bgWorkerProgress.CancelAsync()
                Return
            End If
            Dim sourcePath As New DirectoryInfo(sourceDestination("Source").ToString())
            If Not sourcePath.Exists Then
                FileLogHelper.ConsolidatedErrorLogEntry("Source folder not found: " & sourceDestination("Source").ToString())
            Else

                Dim destinationPath As DirectoryInfo
                ' Errors creating the folder or setting its security are only logged, so the file
                ' loop still runs; if the folder is missing, the first copy fails and is rethrown.
                Try
                    If Not Directory.Exists(sourceDestination("Destination").ToString()) Then
                        destinationPath = Directory.CreateDirectory(sourceDestination("Destination").ToString())
                        createdFolders.Add(sourceDestination("Destination").ToString())
                        FileLogHelper.ConsolidatedInfoLogEntry("Created folder: " + sourceDestination("Destination").ToString())
                    Else
                        destinationPath = New DirectoryInfo(sourceDestination("Destination").ToString())
                    End If
                    ' Rows flagged as system folders keep their existing security; the value is
                    ' compared with False through Visual Basic's implicit conversion.
                    If sourceDestination("isSystemFolder") = False Then
                        Dim dSec As DirectorySecurity = Directory.GetAccessControl(sourceDestination("Destination").ToString())
                        Dim sid As New SecurityIdentifier(WellKnownSidType.WorldSid, Nothing)
                        ' The rule is inherited by subfolders and files, but NoPropagateInherit
                        ' limits it to the folder's immediate children.
                        dSec.AddAccessRule(New FileSystemAccessRule(sid, FileSystemRights.ReadAndExecute, InheritanceFlags.ContainerInherit Or InheritanceFlags.ObjectInherit, PropagationFlags.NoPropagateInherit, AccessControlType.Allow))
                        Directory.SetAccessControl(sourceDestination("Destination").ToString(), dSec)
                    End If
                Catch ex As Exception

                    FileLogHelper.ConsolidatedErrorLogEntry(String.Format("Error Occurred at {0} " & vbCrLf & " {1}", sourceDestination("Destination").ToString(), ex.Message))
                End Try

                Dim files As FileInfo() = sourcePath.GetFiles()
                Dim everyoneSid As New SecurityIdentifier(WellKnownSidType.WorldSid, Nothing)
                For Each item As FileInfo In files
                    If stopFlag Then
                        bgWorkerProgress.CancelAsync()
                        Return
                    End If
                    Dim destinationFilePath As String = System.IO.Path.Combine(sourceDestination("Destination").ToString(), item.Name)
                    Try
                        ' The source file's security is read and given an Everyone read and
                        ' execute rule, then applied to the destination file after CopyTo.
                        Dim fSec As FileSecurity = item.GetAccessControl()
                        fSec.AddAccessRule(New FileSystemAccessRule(everyoneSid, FileSystemRights.ReadAndExecute, InheritanceFlags.None, PropagationFlags.NoPropagateInherit, AccessControlType.Allow))
                        item.CopyTo(destinationFilePath, True)
                        currentFile = "Copying: " + destinationFilePath
                        FileLogHelper.WriteLogEntry(currentFile)
                        Dim FI As New FileInfo(destinationFilePath)
                        FI.SetAccessControl(fSec)
                        copiedFileCount += 1
                        bgWorkerProgress.ReportProgress(copiedFileCount)
                        ' The pause after each file paces the display; for example, 50 files add
                        ' about five seconds.
                        System.Threading.Thread.Sleep(100)
                    Catch ex As Exception
                        FileLogHelper.ConsolidatedErrorLogEntry(String.Format("Failed to Copy File {0} into directory {1} " & vbCrLf & " {2}", item.Name, destinationFilePath, ex.Message))
                        ' Rethrowing ends the whole copy at the first failed file; the worker
                        ' passes the exception to RunWorkerCompleted as e.Error, which gives
                        ' Abort.
                        Throw ex
                    End Try
                Next
            End If
        Next
    End Sub


    Private Sub bgWorkerProgress_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgWorkerProgress.ProgressChanged
        ' Turns the copied count into a percentage: with 8 files, the third report gives 100 / 8 *
        ' 3 = 37.5, which CInt rounds to 38.
        copyProgress.Value = CInt(100.0 / totalFileCount * e.ProgressPercentage)
        lblProgressPercentage.Text = copyProgress.Value.ToString + "%"
        lblCurrentFile.Text = currentFile
    End Sub

    Private Sub bgWorkerProgress_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgWorkerProgress.RunWorkerCompleted
        ' The cancel check comes before the error check, so only a cancel removes created folders;
        ' after an error the copied files stay in place.
        If stopFlag Then
            DeleteCopiedFile()
            Me.DialogResult = Windows.Forms.DialogResult.Abort
        ElseIf e.Error IsNot Nothing Then
            Me.DialogResult = Windows.Forms.DialogResult.Abort
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub CopyProgressForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PrepareFilesDataToMove()
        stopFlag = False
        copyProgress.Minimum = 0
        copyProgress.Maximum = 100
        If totalFileCount > 0 Then
            ' The guard avoids dividing by zero when no files were found; for example, 3 files
            ' give a Step of CInt(33.3) = 33.
            copyProgress.Step = CInt(100.0 / totalFileCount)
        End If
        ' The worker starts only after the count is complete, so every progress report is divided
        ' by the final total.
        bgWorkerProgress.RunWorkerAsync()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Confirming only sets the flag; the worker stops at its next check, so a copy already
        ' under way finishes first.
        Dim result As DialogResult = MessageBox.Show("Are you sure want to Cancel the Setup?", "Cancel Setup", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If result = Windows.Forms.DialogResult.Yes Then
            stopFlag = True
        End If
    End Sub

    Private Sub DeleteCopiedFile()
        ' Boolean.Parse throws if the setting is absent or is not "True" or "False" text.
        Dim deleteFiles As Boolean = Boolean.Parse(ConfigurationManager.AppSettings("DeleteFilesIncaseCancellation"))
        If deleteFiles Then
            ' To make application more user-friendly,delete the folders the copy created, with their files, if operation cancelled.
            For Each sourceDestination As DataRow In AppConstants.SourceAndDestinationFolders(Application.StartupPath).Rows
                Try
                    ' The recursive delete removes all content of the folders this run created;
                    ' files copied into folders that already existed remain.
                    If createdFolders.Contains(sourceDestination("Destination").ToString()) AndAlso Directory.Exists(sourceDestination("Destination").ToString()) Then
                        Directory.Delete(sourceDestination("Destination").ToString(), True)
                        FileLogHelper.ConsolidatedInfoLogEntry("Deleted folder: " & sourceDestination("Destination").ToString())
                    End If
                Catch ex As Exception
                    FileLogHelper.ConsolidatedErrorLogEntry(String.Format("Error Occurred at {0} " & vbCrLf & " {1}", sourceDestination("Destination").ToString(), ex.Message))
                    ' The rethrow skips cleanup of the remaining rows and leaves the
                    ' RunWorkerCompleted handler before DialogResult is set.
                    Throw ex
                End Try
            Next
        End If

    End Sub
End Class
