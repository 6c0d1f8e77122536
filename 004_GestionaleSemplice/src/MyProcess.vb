''' <summary>
''' Declares an empty class whose only member is a parameterless constructor that does nothing.
''' </summary>
Public Class MyProcess
    Public Sub New()
    End Sub
End Class
