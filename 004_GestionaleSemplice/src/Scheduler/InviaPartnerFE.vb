' Quartz job that sends pending invoice XML files to a B2B web API and then asks the API about the
' state of invoices already sent. It logs on with the partner user and password from the settings;
' if logon fails it writes the error to the log and stops. For each pending invoice, while licence
' credits remain, it books a file name, zips the XML under that name and sends the zip. On success
' it uses one credit and records status 3, the archive id and the booked name. A second pass
' queries state for the invoices the DAL returns for checking.
Imports FEImplementation
Imports FEImplementation.DataModel
Imports Quartz

Imports BN.B2B.Library.InvoicingBaseTypes
Imports WebAPIB2BTest
Imports GestionaleSempliceDataModels
Imports System.IO
Imports Ionic.Zip
Imports License
Imports ExceptionHandle

Namespace Scheduler
Public Class InviaPartnerFE
    Implements IJob

    Sub Execute(context As IJobExecutionContext) Implements IJob.Execute

        ' A fixed default URL is used when the "B2BWebApiUrl" app setting is missing.
        Dim portalUrl = If(Configuration.ConfigurationManager.AppSettings("B2BWebApiUrl"), "http://portale.bluenext.it/b2bwebapi/")
        Dim UserFeSetting As New Setting("FEUserpartner")
        Dim WebApi As New B2BWebApiClient

        Dim userFe As String = UserFeSetting.getValore
        Dim PwdSetting As New Setting("FEPwdpartner")
        Dim PwdFe As String = PwdSetting.getValore

        Dim codFiscSetting As New Setting("codFiscale")
        Dim codFisc As String = codFiscSetting.getValore
        Try
            ' A False result or any exception during logon is logged and ends the run, so no
            ' invoice is touched.
            If Not WebApi.Logon(portalUrl, userFe, PwdFe) Then
                BaseException.DumpError(ClsCurrent.CurrentPathLog, "", New Exception("Login con api non avvenuto"))

                Exit Sub
            End If

        Catch exAPI As WebAPIB2BTest.ResponseException
            BaseException.DumpError(ClsCurrent.CurrentPathLog, "", New Exception(exAPI.response.ToString))
            Exit Sub
        Catch ex As Exception
            BaseException.DumpError(ClsCurrent.CurrentPathLog, "", ex)
            Exit Sub
        End Try

        Dim collabfes As Person_Type
        Dim pathSave As String = IO.Path.Combine(ClsCurrent.CurrentAllegatiFilePath, "FileFE\")
        If Not Directory.Exists(pathSave) Then
            Directory.CreateDirectory(pathSave)
        End If
        Dim GSF As New GSFattura() With {
        .ConnectionString = CurrentSession.DbConnection,
                .PathSave = pathSave
                }
        ' Sender identity for booking: country "IT" and the tax id from the "codFiscale" setting.
        collabfes = New Person_Type With {
                .CountryCode = "IT",
                .TaxId = codFisc
        }
        Using dal As New FEImplementation.Services.DAL(GSF.ConnectionString)
            Dim ListFileInvio = dal.GetFattureDaInviare
            For Each f As FE_FattureDaInviare In ListFileInvio
                ' The loop stops once fewer than one credit remains; the remaining invoices are
                ' not updated in this run.
                If License.License.GetFECreditiResidui(Utility.projectkey) < 1 Then
                    Exit For
                End If

                ' Defaults for each invoice: status 1, with empty archive id and booked name.
                ' Status 3 is set only after SendFile succeeds.
                Dim stato = "Inviata Partner"
                Dim statusId As Byte = 1
                Dim ArchivioId As String = ""

                Dim zipfile As String = ""
                Dim fileToBook As String = ""
                Dim fileRinomainatoBook As String = ""
                Dim bookedfileName As String = ""
                Try

                    Dim filexml As String = IO.Path.Combine(pathSave, f.FileName)
                    Dim resbookname = WebApi.BookFileName(collabfes)

                    If Not resbookname.Success Then
                        stato = resbookname.Error.ToString
                        ' Continue For inside Try still runs Finally, so the error text is
                        ' recorded with status 1.
                        Continue For
                    End If

                    Dim resbook = WebApi.BookFileName(collabfes)

                    If Not resbook.Success Then
                        stato = resbook.Error.ToString
                        Continue For
                    End If


                    bookedfileName = resbook.Data.ToString
                    fileRinomainatoBook = IO.Path.Combine(pathSave, bookedfileName & ".xml")
                    ' File.Copy throws if the target already exists; the generic Catch then
                    ' records the message.
                    IO.File.Copy(filexml, fileRinomainatoBook)

                    Dim sendFileRequest As New SendInvoiceFileRequest_Type() With {
                           .filename = resbookname.Data & ".zip"
                    }
                    ' The zip holds one entry named after the booked file name plus ".xml", with
                    ' the original XML bytes.
                    zipfile = IO.Path.Combine(pathSave, sendFileRequest.filename)
                    Using zip As ZipFile = New ZipFile()
                        zip.AddEntry(bookedfileName & ".xml", IO.File.ReadAllBytes(filexml))
                        zip.Save(zipfile)
                    End Using
                    sendFileRequest.file = IO.File.ReadAllBytes(zipfile)

                    sendFileRequest.SendMode = SendMode_Type.Partner

                    Dim res = WebApi.SendFile(sendFileRequest)

                    If Not res.Success Then
                        stato = res.Error.ToString
                        Continue For
                    Else
                        ArchivioId = res.Data.ArchiveId.ToString
                        statusId = 3
                        ' A credit is consumed only after a successful send.
                        License.License.SetFECreditiResidui(Utility.projectkey)

                    End If
                Catch exAPI As WebAPIB2BTest.ResponseException
                    stato = exAPI.response.ToString
                Catch ex As Exception
                    stato = ex.Message
                Finally
                    dal.UpdateFileXmlInviato(f.IdFattura, stato, statusId, ArchivioId, bookedfileName)
                    ' Temporary files are deleted only if their paths were set; an empty string
                    ' means that step was not reached.
                    If zipfile <> "" Then IO.File.Delete(zipfile)
                    If fileRinomainatoBook <> "" Then IO.File.Delete(fileRinomainatoBook)
                End Try
            Next
            ' Second pass: each invoice to check is queried by archive id and booked file name.
            Dim ListFatture = dal.GetFatturePartnerDaControllare
            For Each f As FE_FattureDaInviare In ListFatture
                Dim status = ""
                Dim statusid As Byte = 3
                Try

                    Dim stateFileRequest As New FileIdentifier_Type
                    ' ExternaID must be GUID text; otherwise the constructor throws and the
                    ' message is stored with status 3.
                    stateFileRequest.ArchiveId = New Guid(f.ExternaID)
                    stateFileRequest.FileName = f.BookedFileName
                    Dim resbook = WebApi.GetFileState(stateFileRequest)
                    If resbook.Success Then
                        ' On success the status becomes 4 and the API result is stored; on an API
                        ' error the description is stored and the status stays 3.
                        statusid = 4
                        status = resbook.Data.Result.ToString()
                    Else
                        status = resbook.Error.error_description
                    End If
                Catch ex As Exception
                    status = ex.Message
                Finally
                    dal.UpdatePartnerStatus(f.IdFattura, status, statusid)
                End Try

            Next

        End Using


    End Sub
End Class
End Namespace
