Imports System.Windows.Forms


''' <summary>
''' Extends the framework link column with the public fields Enablemoveindex and ColumnStyle; the
''' image, check box and text box columns below declare the same pair.
''' </summary>
Public Class ZalmeLiaLinkColumn
    Inherits DataGridViewLinkColumn
    Public Enablemoveindex As Boolean
    Public ColumnStyle As String
End Class
''' <summary>
''' Declares no members of its own, so unlike ZalmeLiaTextBoxColumn it carries neither
''' Enablemoveindex nor ColumnStyle and differs from the framework text box column only by type.
''' </summary>
Public Class ZalmeLiaIdValueColumn
    Inherits DataGridViewTextBoxColumn
End Class
''' <summary>
''' The image is chosen once in the constructor. ImageIndex is read-only, so it cannot change
''' afterwards.
''' </summary>
Public Class ZalmeLiaViewImageColumn
    Inherits DataGridViewImageColumn

    Public ColumnStyle As String
    Public Enablemoveindex As Boolean

    Private _ImageIndex As EnumImageZalmeLiaViewImageColumn
    Public ReadOnly Property ImageIndex As EnumImageZalmeLiaViewImageColumn
        Get
            Return _ImageIndex
        End Get
    End Property
    ''' <summary>
    ''' An Image set on the column is the default picture its cells show when they have no value of
    ''' their own, so every such cell gets the same resource picture.
    ''' </summary>
    Public Sub New(PImageindex As EnumImageZalmeLiaViewImageColumn)
        _ImageIndex = PImageindex

        ' Values other than Print, Elimina and Copia leave Image unset.
        Select Case _ImageIndex
            Case EnumImageZalmeLiaViewImageColumn.Print
                Me.Image = My.Resources.printer
            Case EnumImageZalmeLiaViewImageColumn.Elimina
                Me.Image = My.Resources.cancella
            Case EnumImageZalmeLiaViewImageColumn.Copia
                Me.Image = My.Resources.copia
        End Select
    End Sub
End Class
Public Class ZalmeLiaCheckBoxColumn
    Inherits DataGridViewCheckBoxColumn
    Public Enablemoveindex As Boolean
    Public ColumnStyle As String
End Class
Public Class ZalmeLiaTextBoxColumn
    Inherits DataGridViewTextBoxColumn
    Public Enablemoveindex As Boolean
    Public ColumnStyle As String
End Class
