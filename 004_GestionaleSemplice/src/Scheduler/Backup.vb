' Quartz job that backs up the current session's database into the cloud-backup local folder when
' one is set; any failure is rethrown as a JobExecutionException.
Imports Quartz

Namespace Scheduler
Public Class Backup

    Implements IJob
    Public Sub Execute(context As IJobExecutionContext) Implements IJob.Execute
        Try
            Dim cloudBackup As New CloudBackup
            If cloudBackup.LocalFolder <> "" Then
                License.Script.BackupDatabase(cloudBackup.LocalFolder, GestionaleSempliceDataModels.CurrentSession.CurrentDBName, GestionaleSempliceDataModels.CurrentSession.DbConnection)
            End If
        Catch ex As Exception
            Throw New JobExecutionException(ex)
        End Try

    End Sub

End Class
End Namespace
