''' <summary>
''' Holds a list's layout: its name and ordering plus one item per column giving type, header text,
''' bound field, visibility, display position, Tag, WidthField and WidthStampa widths, image and
''' move permission.
''' </summary>
Public Class DTOConfiguraZalmeLia
    Public Property NomeLista As String
    Public Property OrderBy As String
    Public Property Items As List(Of DTOConfiguraZalmeLiaItem)
End Class

Public Class DTOConfiguraZalmeLiaItem
    Public Property TypeColumn As Byte
    Public Property HeaderText As String
    Public Property FieldName As String
    Public Property Visible As Boolean
    Public Property DisplayIndex As Short
    Public Property Tag As String
    Public Property WidthField As Short
    Public Property WidthStampa As Double
    Public Property Image As Byte
    Public Property EnableMoveIndex As Boolean
End Class
