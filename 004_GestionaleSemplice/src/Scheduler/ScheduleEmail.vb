' Quartz job that turns today's pending email actions into one-shot triggers for the Email job. It
' pauses that job, waits five seconds and builds one trigger per action, starting at its
' DataAzione and carrying its id. It marks each action as taken in charge, schedules all the
' triggers at once with replace enabled, and resumes the job in Finally even after an error.
Imports Quartz
Imports Quartz.Impl
Imports System.Threading
Imports JalleNor.Azioni
Imports GSBLL.Azioni
Imports Quartz.Collection

Namespace Scheduler
Public Class ScheduleEmail
    Implements IJob

    Dim schedFact As ISchedulerFactory = New StdSchedulerFactory()
    ''' <summary>
    ''' Scheduler from a default StdSchedulerFactory, obtained when the job instance is created.
    ''' </summary>
    Dim sched As IScheduler = schedFact.GetScheduler

    Sub Execute(context As IJobExecutionContext) Implements IJob.Execute
        Try
            sched.PauseJob(New JobKey("qrzemailjob", "emailgroup"))
            Thread.Sleep(5000)
            Dim Azioni As BLLAzioni = New BLLAzioni
            Dim lst As ICollection(Of AzioneSend) = Azioni.getAzioniOdierneDaEseguire(JalleNor.Azioni.Enumeratori.EnumSendAzioni.Email)
            Dim emailJob = (JobBuilder.Create(Of Email)().WithIdentity("qrzemailjob", "emailgroup")).Build()
            Dim triggers As Quartz.Collection.HashSet(Of ITrigger) = New Quartz.Collection.HashSet(Of ITrigger)
            For Each az As AzioneSend In lst
                ' Putting IdAzione in the trigger name keeps each trigger key unique within
                ' "emailgroup".
                Dim trigger = TriggerBuilder.Create().WithIdentity("emailtrigger" & az.IdAzione.ToString(), "emailgroup").ForJob(emailJob). _
                    StartAt(az.DataAzione).UsingJobData("idazione", az.IdAzione).Build()
                triggers.Add(trigger)
                'presa in carico
                Azioni.PresaInCarico(az.IdAzione)
            Next
            ' Passing True replaces any existing job and triggers with the same keys.
            sched.ScheduleJob(emailJob, triggers, True)
            Azioni = Nothing
        Catch ex As Exception
            Throw New JobExecutionException(ex)
        Finally
            sched.ResumeJob(New JobKey("qrzemailjob", "emailgroup"))

        End Try
    End Sub
End Class
End Namespace
