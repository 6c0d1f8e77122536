''' <summary>
''' Answers the message boxes a form shows while a test drives it: each box that opens is
''' recorded in Messaggi and closed with the given answer, so ShowDialog returns.
''' </summary>
Public Class TestUi
    Implements IDisposable

    Public ReadOnly Messaggi As New List(Of String)
    Private WithEvents timer As New Timer With {.Interval = 50}
    Private ReadOnly risposta As DialogResult

    Public Sub New(Optional risposta As DialogResult = DialogResult.OK)
        Me.risposta = risposta
        timer.Start()
    End Sub

    Private Sub Chiudi(sender As Object, e As EventArgs) Handles timer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType().Name = "MessageBoxForm" Then
                Dim testo = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Messaggi.Add(CStr(testo?.GetValue(f)))
                f.DialogResult = risposta
                f.Close()
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Stop()
    End Sub
End Class
