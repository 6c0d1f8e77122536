' Shows a splash window laid out from the primary screen's size, then on the timer's first tick
' runs ElaboraIndici and Main.InitMenu at set progress values before closing.
Imports System.Reflection
Public Class Loader
    Public caricato As Boolean
    Private Sub Loader_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        Me.TopMost = True

        Dim w As Integer
        Dim h As Integer

        Dim WidthMid As Integer

        w = Screen.PrimaryScreen.Bounds.Width
        h = Screen.PrimaryScreen.Bounds.Height

        WidthMid = w / 2

        ' The picture box takes half the screen each way, and the quarter offsets below centre it.
        PictureBox1.Height = h / 2

        PictureBox1.Width = w / 2

        ProgressBar1.Width = (w / 4)

        PictureBox1.Top = (h / 4)

        PictureBox1.Left = (w / 4)

        ProgressBar1.Top = (h / 2)
        ' "/" yields a Double, and assigning it rounds; a 1366-pixel width gives 505.93, so Left
        ' becomes 506.
        ProgressBar1.Left = (w / 2.7)

        Label1.Top = (h / 1.5)
        Label1.Left = (w / 2.68)

        Dim version = Assembly.GetExecutingAssembly().GetName().Version

        Label1.BackColor = Color.Transparent
        Label1.ForeColor = Color.Black
        Label1.Text = "Copyright® Veltetor:" + projectName

        Timer1.Start()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Dim maxi As Integer
        Dim increment As Integer

        maxi = 100

        ' From 0, each pass adds 10, so a single tick reaches 20 on the third pass, then 80, then
        ' 100, always in that order.
        For increment = 0 To maxi Step 5

            If ProgressBar1.Value = 20 Then
                ElaboraIndici()
            ElseIf ProgressBar1.Value = 80 Then
                Main.InitMenu()
            ElseIf ProgressBar1.Value = 90 Then

            ElseIf ProgressBar1.Value = 100 Then
                Timer1.Stop()

                Me.Close()
            End If

            ProgressBar1.Increment(10)
        Next increment

    End Sub
End Class
