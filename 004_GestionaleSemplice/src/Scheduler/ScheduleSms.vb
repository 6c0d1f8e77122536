' Schedules and sends today's SMS actions. ScheduleSms reads the sender, user and password from
' the settings, pauses the Sms job, builds one trigger per action that carries all the send data,
' marks each action taken in charge and schedules everything with replace enabled. Sms runs once
' per trigger: it reads the merged data map, sends one message through the gateway connection and
' records OK or the error against the action id.
Imports Quartz
Imports Quartz.Impl
Imports System.Threading
Imports GSBLL.Azioni
Imports Quartz.Util
Imports Quartz.Collection
Imports Mobyt
Imports JalleNor.Azioni

Namespace Scheduler
Public Class ScheduleSms
    Implements IJob

    Dim schedFact As ISchedulerFactory = New StdSchedulerFactory()
    Dim sched As IScheduler = schedFact.GetScheduler

    Sub Execute(context As IJobExecutionContext) Implements IJob.Execute
        Try
            Dim MittenteSetting = New Setting("MITTENTESMS")
            ' Each setting goes through Utility.TryParse with "" as its second argument.
            Dim mittente As String = Utility.TryParse(MittenteSetting.getValore, "")

            Dim UserSetting = New Setting("USERSMS")
            Dim user As String = Utility.TryParse(UserSetting.getValore, "")

            Dim PwdSetting = New Setting("PASSWORDSMS")
            Dim password As String = Utility.TryParse(PwdSetting.getValore, "")

            ' The job stays paused while its triggers are rebuilt; Finally resumes it.
            sched.PauseJob(New JobKey("qrzsmsjob", "smsgroup"))
            Thread.Sleep(5000)
            Dim Azioni As BLLAzioni = New BLLAzioni
            Dim lst As ICollection(Of AzioneSend) = Azioni.getAzioniOdierneDaEseguire(JalleNor.Azioni.Enumeratori.EnumSendAzioni.Sms)
            Dim triggers As Quartz.Collection.HashSet(Of ITrigger) = New Quartz.Collection.HashSet(Of ITrigger)
            Dim smsJob = (JobBuilder.Create(Of Sms)().WithIdentity("qrzsmsjob", "smsgroup")).Build()
            For Each az As AzioneSend In lst
                ' Each trigger carries its own id, number and text plus the shared sender and
                ' credentials, which Sms reads back by these keys.
                Dim trigger = TriggerBuilder.Create().WithIdentity("smstrigger" & az.IdAzione.ToString(), "smsgroup").ForJob(smsJob).StartAt(az.DataAzione).UsingJobData("idazione", az.IdAzione).UsingJobData("destinatario", az.Cellulare).UsingJobData("mittente", mittente) _
                    .UsingJobData("user", user).UsingJobData("password", password).UsingJobData("testo", az.TestoAzione).Build()
                triggers.Add(trigger)
                'presa in carico
                Azioni.PresaInCarico(az.IdAzione)
            Next
            sched.ScheduleJob(smsJob, triggers, True)
            Azioni = Nothing
        Catch ex As Exception
            Throw New JobExecutionException(ex)
        Finally
            sched.ResumeJob(New JobKey("qrzsmsjob", "smsgroup"))
        End Try
    End Sub
End Class


Public Class Sms
    Implements IJob

    Sub Execute(context As IJobExecutionContext) Implements IJob.Execute
        ' MergedJobDataMap combines job and trigger data, with trigger values taking precedence.
        Dim data = context.MergedJobDataMap
        Dim dest As String = data.GetString("destinatario")
        Dim testo As String = data.GetString("testo")
        Dim id As Integer = data.GetInt("idazione")
        Dim mittente As String = data.GetString("mittente")
        Dim user As String = data.GetString("user")
        Dim pwd As String = data.GetString("password")

        Try
            Dim connection = New SMSCHTTPConnection(user, pwd)
            Dim msg = New Mobyt.SMS()
            msg.TypeOfSMS = SMSType.MEDIA
            ' "+39" is put in front of the stored number.
            msg.addSMSRecipient("+39" & dest)
            msg.Message = testo
            With msg
                .setImmediate()
                .SMSSender = mittente
                ' The action id is sent as the order id.
                .OrderId = id.ToString
            End With
            connection.sendSMS(msg)
            Dim Azioni As BLLAzioni = New BLLAzioni
            ' The action is marked "OK" only after sendSMS returns without error.
            Azioni.validaAzioni(id, "OK")
            Azioni = Nothing
        Catch ex As Exception
            Dim Azioni As BLLAzioni = New BLLAzioni
            Azioni.RegistraErroreAzioni(id, ex.Message)
            Azioni = Nothing
            ' After the error is recorded, rethrowing lets Quartz see that the job failed.
            Throw
        End Try

    End Sub
End Class
End Namespace
