''' <summary>
''' Holds a list of grid columns and an order string; the list is created empty when the object is
''' built.
''' </summary>
Public Class ZalmeLiaSettings
    Public Sub New()
        ' The list starts empty rather than Nothing, so columns can be added at once.
        _ListOfColumns = New List(Of DataGridViewColumn)
    End Sub
    Private _ListOfColumns As List(Of DataGridViewColumn)
    Public Property ListOfColumns As List(Of DataGridViewColumn)
        Get
            Return _ListOfColumns
        End Get
        Set
            ' The setter replaces the whole list reference and also accepts Nothing.
            _ListOfColumns = Value
        End Set
    End Property

    ''' <summary>
    ''' This field stays Nothing until it is set.
    ''' </summary>
    Private _OrderBy As String
    Public Property OrderBy As String
        Get
            Return _OrderBy
        End Get
        Set
            _OrderBy = Value
        End Set
    End Property
End Class
