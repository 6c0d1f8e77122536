' Quartz job that emails each pending electronic-invoice XML as an attachment to the address in
' the "PecSdi" setting, sending through a stored email account. It makes sure the FileFE folder
' under the attachments path exists and gets the invoices to send from the DAL. It sends one
' message per invoice and, in Finally, writes the outcome back, so every invoice in the list is
' updated whether sending worked or not.
Imports FEImplementation
Imports Quartz
Imports System.IO
Imports GestionaleSempliceDataModels

Namespace Scheduler
Public Class InviaEmailFE
    Implements IJob

    Sub Execute(context As IJobExecutionContext) Implements IJob.Execute

        ' The XML files are expected in this folder under each invoice's FileName.
        Dim pathSave As String = Path.Combine(ClsCurrent.CurrentAllegatiFilePath, "FileFE\")
        If Not Directory.Exists(pathSave) Then
            Directory.CreateDirectory(pathSave)
        End If
        Dim GSF As New GSFattura() With {
                .ConnectionString = CurrentSession.DbConnection,
                .PathSave = pathSave
                }
        Dim PecSdiSetting As New Setting("PecSdi")
        Dim mittente = PecSdiSetting.getValore

        Using dal As New FEImplementation.Services.DAL(GSF.ConnectionString)
            Dim ListFileInvio = dal.GetFattureDaInviare
            For Each file As DataModel.FE_FattureDaInviare In ListFileInvio
                ' Defaults: text "Inviata PEC" with status 1. The status becomes 2 only after Send
                ' returns; on an exception the text becomes the error message and the status stays
                ' 1.
                Dim stato = "Inviata PEC"
                Dim statusId As Byte = 1
                Try
                    Dim filexml As String = IO.Path.Combine(pathSave, file.FileName)
                    Using ctx As New GSDataModel
                        ' Only the account with IdAccount 7 is used; if it is missing, nothing is
                        ' sent, yet Finally still records "Inviata PEC" with status 1.
                        Dim account As Bas_AccountEmail = ctx.Bas_AccountEmail.FirstOrDefault(Function(c) c.IdAccount = 7)
                        If Not account Is Nothing Then
                            Dim messaggio As New System.Web.Mail.MailMessage
                            ' These CDO fields give System.Web.Mail the server, port 465,
                            ' authentication, the account's credentials and SSL.
                            messaggio.Fields.Add("http://schemas.microsoft.com/cdo/configuration/smtpserver", account.Server)
                            messaggio.Fields.Add("http://schemas.microsoft.com/cdo/configuration/smtpserverport", "465")
                            messaggio.Fields.Add("http://schemas.microsoft.com/cdo/configuration/sendusing", "2")
                            messaggio.Fields.Add("http://schemas.microsoft.com/cdo/configuration/smtpauthenticate", "1")
                            messaggio.Fields.Add("http://schemas.microsoft.com/cdo/configuration/sendusername", account.Utente)
                            messaggio.Fields.Add("http://schemas.microsoft.com/cdo/configuration/sendpassword", account.Pwd)
                            messaggio.Fields.Add("http://schemas.microsoft.com/cdo/configuration/smtpusessl", "true")

                            messaggio.From = account.Email
                            ' The value read from the "PecSdi" setting is the recipient of the
                            ' message.
                            messaggio.To = mittente

                            messaggio.Subject = "[FE]"
                            messaggio.BodyFormat = Web.Mail.MailFormat.Text
                            messaggio.Body = "[body]"
                            messaggio.Priority = Web.Mail.MailPriority.High
                            messaggio.Attachments.Add(New System.Web.Mail.MailAttachment(filexml))
                            System.Web.Mail.SmtpMail.SmtpServer = account.Server
                            System.Web.Mail.SmtpMail.Send(messaggio)
                            statusId = 2
                        End If
                    End Using
                Catch ex As Exception
                    stato = ex.Message
                Finally
                    dal.UpdateFileXmlInviato(file.IdFattura, stato, statusId, "", "")
                End Try

            Next

        End Using

    End Sub

End Class
End Namespace
