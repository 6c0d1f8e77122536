Imports System.IO
Imports System.Net.Mail
Imports System.Net.Mime
Imports GestionaleSempliceDataModels
Imports SupportUtility.ParseHtml

Public Class ClsEmail
    Implements IDisposable

    Private Smtp As String
    Private UserSmtp As String
    Private PwdSmtp As String
    Private Mittente As String
    Private EnableSsl As Boolean

    Private _smtp As SmtpClient
    Private _msg As MailMessage

    Private RiceviCopia As Boolean
    Public Destinatario As String
    Public Oggetto As String
    Public Testo As String

    Public Allegati As List(Of Attachment)


    ''' <summary>
    ''' If no account has this id, every field stays Nothing and the failure only shows when
    ''' Initialize runs.
    ''' </summary>
    Sub New(ByVal idAccount As Integer, ByVal Optional InviodiTest As Boolean = False)
        Using db = New GSDataModel
            Dim rec = db.Bas_AccountEmail.FirstOrDefault(Function(c) c.IdAccount = idAccount)

            If rec IsNot Nothing Then
                Smtp = rec.Server
                UserSmtp = rec.Utente
                PwdSmtp = rec.Pwd
                Mittente = rec.Email
                EnableSsl = IntToBool(rec.FlgAbilitaSSL, False)
                RiceviCopia = IntToBool(rec.FlgRiceviCopia, False)

                ' A test message goes to the account's own address, using the body and subject
                ' stored with the account (none for the actions account, whose body Salva clears).
                If InviodiTest = True Then
                    Me.Testo = TryParse(rec.Testo, "")
                    Me.Oggetto = "Email di test da " & projectName & " => " & rec.Oggetto
                    Me.Destinatario = rec.Email
                End If

            End If
        End Using
        Allegati = New List(Of Attachment)
    End Sub

    Sub Initialize()
        Try
            ' In Visual Basic an unset string equals "", so a missing account row and an empty
            ' server both stop here.
            If Smtp = "" Then Throw New Exception("smtp non configurato")
            _smtp = New SmtpClient(Smtp)
            _smtp.EnableSsl = EnableSsl
            _smtp.DeliveryMethod = SmtpDeliveryMethod.Network
            _smtp.UseDefaultCredentials = False
            _smtp.Credentials = New System.Net.NetworkCredential(UserSmtp, PwdSmtp)

        Catch
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Initialize must run first, because _smtp is only created there.
    ''' </summary>
    Sub Send()
        Try


            _msg = New MailMessage(Mittente, Destinatario)
            _msg.Subject = Oggetto

            If Me.RiceviCopia Then _msg.Bcc.Add(Mittente)

            _msg.IsBodyHtml = True

            For Each att In Allegati
                _msg.Attachments.Add(att)
            Next


            'riconosco se qualcuna delle immagini è stata inserita con codice
            Dim listaImg = getListaImmagini(Me.Testo)

            If listaImg.Count > 0 OrElse Me.Testo.IndexOf("cid:logo") > -1 Then
                Dim listacidImmagini As New List(Of LinkedResource)

                For i = 0 To listaImg.Count - 1
                    If File.Exists(listaImg(i)) Then
                        ' The index keeps content ids unique within the message. Files that are
                        ' missing leave gaps in the numbering.
                        Dim cid = "listimghtml" & i.ToString

                        Dim savedPic As New LinkedResource(listaImg(i))
                        savedPic.ContentId = cid
                        ' The file path in the HTML must become a cid reference before the view is
                        ' built, so the embedded image replaces the local path.
                        Testo = Testo.Replace(listaImg(i), "cid:" & cid)
                        listacidImmagini.Add(savedPic)

                    End If
                Next
                Dim htmlView As AlternateView = AlternateView.CreateAlternateViewFromString(Me.Testo, Nothing, "text/html")
                For Each cid In listacidImmagini
                    htmlView.LinkedResources.Add(cid)
                Next

                If Me.Testo.IndexOf("cid:logo") > -1 AndAlso File.Exists(ClsCurrent.CurrentPathImgAziendale) Then
                    Dim logoImg = New LinkedResource(ClsCurrent.CurrentPathImgAziendale)
                    logoImg.ContentId = "logo"
                    htmlView.LinkedResources.Add(logoImg)

                End If

                _msg.AlternateViews.Add(htmlView)

            Else
                _msg.Body = Me.Testo

            End If


            _smtp.Send(_msg)

        Catch ex As Exception
            Throw
        End Try
    End Sub

#Region "IDisposable Support"
    Private disposedValue As Boolean ' Per rilevare chiamate ridondanti

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            ' The attachments in Allegati are disposed too, also when Send never added them to
            ' the message, so they cannot be reused afterwards.
            If Allegati IsNot Nothing Then Allegati.ForEach(Sub(a) a.Dispose())
            If _msg IsNot Nothing Then _msg.Dispose()
            If _smtp IsNot Nothing Then _smtp.Dispose()
        End If
        Me.disposedValue = True
    End Sub

    ' Questo codice è aggiunto da Visual Basic per implementare in modo corretto il modello Disposable.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Non modificare questo codice. Inserire il codice di pulitura in Dispose(disposing As Boolean).
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
