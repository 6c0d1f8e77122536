''' <summary>
''' Numbered codes for an image column's action and for a grid column's kind.
''' </summary>
Public Enum EnumImageZalmeLiaViewImageColumn
    Print = 1
    Elimina = 2
    Copia = 3
End Enum

''' <summary>
''' Numbering starts at 1, so an unassigned variable of either enum holds 0, which matches no
''' member.
''' </summary>
Public Enum EnumTypeZalmeLiaColumn
    TextBox = 1
    CheckBox = 2
    ViewImage = 3
    LinkColumnDocumentiCollegati = 4
    ColumnID = 5
    ColumnElimina = 6
    Numerico = 7
    Valuta = 8
    IdValueColumn = 9
    [Date] = 10
    DateTime = 11
    RowStyle = 12
    Link = 13
    LinkCliente = 14
End Enum
