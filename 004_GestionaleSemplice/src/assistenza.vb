' A one-client text chat over TCP. On load it listens on port 9999, and Timer2 polls until a
' connection is pending. The form then accepts it, stops listening and starts Timer1, which reads
' incoming bytes as UTF-8 into TextBox2. Button1 sends TextBox1's text on the same stream. Closing
' the form stops both timers and releases the listener, stream and client.
Imports System.Net.Sockets

Public Class assistenza

    Dim ascolto As TcpListener
    Dim cliente As TcpClient
    Dim flusso As NetworkStream

    Private Sub assistenza_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ascolto = New TcpListener(9999)
        ascolto.Start()

        Timer2.Start()

        TextBox2.Text = TextBox2.Text & "In attesa...." & VbCrLf

    End Sub

    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick

        ' Checking Pending first keeps AcceptTcpClient from blocking the UI thread.
        If ascolto.Pending Then
            Timer2.Stop()

            cliente = ascolto.AcceptTcpClient
            ' Listening stops after the first accept, so only one client is served.
            ascolto.Stop()

            flusso = cliente.GetStream()

            Timer1.Start()
            TextBox2.Text = TextBox2.Text & "Connesso...." & VbCrLf

        End If

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        If cliente.Available > 0 Then

            ' The upper bound is Available - 1, so the array holds exactly Available bytes; for
            ' example, 5 bytes give indices 0 to 4.
            Dim buffer(cliente.Available - 1) As Byte
            flusso.Read(buffer, 0, buffer.Length)

            Dim txt As String = System.Text.Encoding.UTF8.GetString(buffer)

            TextBox2.Text = TextBox2.Text & txt & VbCrLf

        End If

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' Until a client connects, flusso is Nothing, so the click does nothing.
        If flusso Is Nothing Then Exit Sub

        Dim buffer() As Byte = System.Text.Encoding.UTF8.GetBytes(TextBox1.Text)
        flusso.Write(buffer, 0, buffer.Length)
        TextBox1.Text = ""

    End Sub

    Private Sub assistenza_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Timer2.Stop()
        Timer1.Stop()

        If ascolto IsNot Nothing Then ascolto.Stop()

        If flusso IsNot Nothing Then
            flusso.Close()
            flusso = Nothing
        End If

        If cliente IsNot Nothing Then
            cliente.Close()
            cliente = Nothing
        End If

    End Sub
End Class
