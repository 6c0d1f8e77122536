''' <summary>
''' Two alignment codes, Left as 1 and Right as 4, with no member for 2 or 3.
''' </summary>
Public Enum ExcelHorizontalAlignment
    Left = 1
    Right = 4
End Enum
