' Quartz job that emails the stored action whose id arrives as "idazione" in the merged job data,
' attaching its files from the AllegatiFilePath setting, then marks the action OK, or records the
' failure message and rethrows.
Imports Quartz
Imports GSBLL.Azioni
Imports JalleNor.Azioni
Imports System.Net.Mail

Namespace Scheduler

Public Class Email
    Implements IJob
    Public Sub Execute(context As IJobExecutionContext) Implements IJob.Execute
        Dim idAzione As Integer = context.MergedJobDataMap.GetInt("idazione")


        'Registra l'azione errata
        Try
            Dim BLLAzioni = New GSBLL.Azioni.BLLAzioni
            Dim azioneSend = BLLAzioni.getAzionebyid(idAzione)
            Dim Allegati = BLLAzioni.getAllegatiAzione(idAzione)

            Dim setting As New Setting("AllegatiFilePath")
            Dim AllegatiFilePath = setting.getValore

            ' IdAccountEmail.Value throws when no account is set, which lands in the Catch and
            ' records the error.
            Using sendmail As New ClsEmail(azioneSend.IdAccountEmail.Value, False)
            sendmail.Destinatario = azioneSend.Email
            sendmail.Oggetto = azioneSend.OggettoAzione
            sendmail.Testo = azioneSend.TestoAzione
            sendmail.Initialize()
            'aggiunge gli allegati cercandoli nell'azione
            For Each all In Allegati
                ' The path is plain concatenation, so AllegatiFilePath needs its trailing
                ' separator: "C:\All\" plus "a.pdf" gives "C:\All\a.pdf".
                sendmail.Allegati.Add(New Net.Mail.Attachment(AllegatiFilePath & all.Percorso))
            Next

            sendmail.Send()
            End Using
            ' imposta l'azione ok
            BLLAzioni.validaAzioni(idAzione, "OK")
            BLLAzioni = Nothing
        Catch ex As Exception
            Dim BLLAzioni = New GSBLL.Azioni.BLLAzioni
            'imposta in errore la mail
            BLLAzioni.RegistraErroreAzioni(idAzione, ex.Message)
            BLLAzioni = Nothing
            Throw
        End Try

    End Sub
End Class


End Namespace
