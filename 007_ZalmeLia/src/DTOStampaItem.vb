' Describes one worksheet column for StampaXlsx.CreaFoglio. Header is written into row 1 using
' Color, BackColor and HAlign. Field names the DataTable column whose values fill the rows below.
' Format, HAlign and Wraptext style those data cells, and a positive Width replaces the
' auto-fitted column width.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing

Public Class DTOStampaItem
    ''' <summary>
    ''' Width defaults to 0, which keeps the auto-fitted width in the export.
    ''' </summary>
    Private headerValue, fieldValue, formatValue As String, _Width As Double
    Private hAlignValue As Integer
    Public Property Width As Double
        Get
            Return _Width
        End Get
        Set(value As Double)
            _Width = value
        End Set
    End Property

    Private _wraptext As Boolean

    ''' <summary>
    ''' By default the header cell gets this fixed RGB fill with white text.
    ''' </summary>
    Private _BackColor As Color = Color.FromArgb(23, 55, 93)
    Private _color As Color = Color.White
    Public Property Bold As Boolean = True
    Public Property BackColor As Color
        Get
            Return _BackColor
        End Get
        Set(ByVal Value As Color)
            _BackColor = Value
        End Set
    End Property
    Public Property Color As Color
        Get
            Return _color
        End Get
        Set(ByVal Value As Color)
            _color = Value
        End Set
    End Property
    ''' <summary>
    ''' The attribute only informs designers and serializers; the actual default comes from the
    ''' Boolean field being False.
    ''' </summary>
    <DefaultValue(False)>
    Public Property Wraptext() As Boolean
        Get
            Return _wraptext
        End Get
        Set(ByVal Value As Boolean)
            _wraptext = Value
        End Set
    End Property
    ''' <summary>
    ''' The integer is cast directly to ExcelHorizontalAlignment, so it must use that enum's
    ''' numbering. The default 0 maps to the enum member whose value is 0.
    ''' </summary>
    Public Property HAlign() As Integer
        Get
            Return hAlignValue
        End Get
        Set(ByVal Value As Integer)
            hAlignValue = Value
        End Set
    End Property
    Public Property Format() As String
        Get
            Return formatValue
        End Get
        Set(ByVal Value As String)
            formatValue = Value
        End Set
    End Property
    Public Property Field() As String
        Get
            Return fieldValue
        End Get
        Set(ByVal Value As String)
            fieldValue = Value
        End Set
    End Property
    Public Property Header() As String
        Get
            Return headerValue
        End Get
        Set(ByVal Value As String)
            headerValue = Value
        End Set
    End Property

End Class
