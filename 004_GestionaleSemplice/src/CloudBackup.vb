''' <summary>Where the scheduled backup writes: setting "LOCALFOLDERBACKUP"; empty means no backup.</summary>
Public Class CloudBackup
    Public Property LocalFolder As String

    Public Sub New()
        LocalFolder = Utility.TryParse(New Setting("LOCALFOLDERBACKUP").getValore(), "")
    End Sub
End Class
