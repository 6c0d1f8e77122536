''' <summary>A recipient of an action (reminder, e-mail, SMS): a customer or a supplier.</summary>
Public Class ClsDestinatariAzione
    ''' <summary>idCliente when IsCliente, else idFornitore.</summary>
    Public Property IdDest As Long
    Public Property IsCliente As Boolean
    Public Property Nome As String
    Public Property Cognome As String
    Public Property RagSoc As String
    Public Property CF As String
    Public Property Piva As String
    Public Property Email As String
    Public Property Cellulare As String
    Public Property Telefono As String
    Public Property idFornitore As Long
End Class
