' Three small holder classes live here: ZalmeLiaAllArgs carries a list of id strings, ZalmeLiaArgs
' carries one id with a row and column index, and DictionaryDataGridViewCellStyle hands out named
' DataGridViewCellStyle objects from a shared table it builds on first use.
Imports System.Windows.Forms

Public Class ZalmeLiaAllArgs

    Dim _IdValues As List(Of String)
    Property IdValues As List(Of String)
        Get
            Return _IdValues
        End Get
        Set(value As List(Of String))
            _IdValues = value
        End Set
    End Property

    ''' <summary>
    ''' IdValues starts as an empty list rather than Nothing, so callers can Add to it straight
    ''' after construction.
    ''' </summary>
    Public Sub New()
        _IdValues = New List(Of String)
    End Sub
End Class

Public Class ZalmeLiaArgs
    Dim _IdValue As String
    Property IdValue As String
        Get
            Return _IdValue
        End Get
        Set(value As String)
            _IdValue = value
        End Set
    End Property

    Dim _RowIndex As Integer
    Property RowIndex As Integer
        Get
            Return _RowIndex
        End Get
        Set(value As Integer)
            _RowIndex = value
        End Set
    End Property

    Dim _ColumnIndex As Integer
    Property ColumnIndex As Integer
        Get
            Return _ColumnIndex
        End Get
        Set(value As Integer)
            _ColumnIndex = value
        End Set
    End Property
End Class

Public Class DictionaryDataGridViewCellStyle

    Private Shared _dictionaryStyle As Dictionary(Of String, DataGridViewCellStyle)
    ''' <summary>
    ''' The table is rebuilt whenever it is Nothing or empty, and it only ever holds "redblack"
    ''' (black text on red). Any other key returns Nothing. The result is typed Object, so callers
    ''' must cast it. The same shared style instance is returned on every call, so changing it
    ''' changes it for all later callers.
    ''' </summary>
    Public Shared Function GetStyle(key As String) As Object
        If _dictionaryStyle Is Nothing OrElse _dictionaryStyle.Count = 0 Then
            _dictionaryStyle = New Dictionary(Of String, DataGridViewCellStyle)
            _dictionaryStyle.Add("redblack", New DataGridViewCellStyle With {.ForeColor = Color.Black, .BackColor = Color.Red})
        End If
        If _dictionaryStyle.ContainsKey(key) Then
            Return _dictionaryStyle(key)
        End If
        Return Nothing
    End Function

End Class
