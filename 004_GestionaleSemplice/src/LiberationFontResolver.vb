Imports PdfSharp.Fonts

''' <summary>
''' Gives PDFsharp the Liberation fonts (Debian's fonts-liberation) for every family the layouts
''' name: Courier/mono families to Liberation Mono, Times/serif ones to Liberation Serif, the rest
''' (Verdana, Arial...) to Liberation Sans.
''' </summary>
Public Class LiberationFontResolver
    Implements IFontResolver

    Private Const Cartella As String = "/usr/share/fonts/truetype/liberation/"

    Public Function ResolveTypeface(familyName As String, bold As Boolean, italic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
        Dim f As String = familyName.ToLowerInvariant()
        Dim famiglia As String = "LiberationSans"
        If f.Contains("courier") OrElse f.Contains("mono") Then
            famiglia = "LiberationMono"
        ElseIf f.Contains("times") OrElse (f.Contains("serif") AndAlso Not f.Contains("sans")) Then
            famiglia = "LiberationSerif"
        End If
        Dim stile As String = If(bold AndAlso italic, "BoldItalic", If(bold, "Bold", If(italic, "Italic", "Regular")))
        Return New FontResolverInfo(famiglia & "-" & stile)
    End Function

    Public Function GetFont(faceName As String) As Byte() Implements IFontResolver.GetFont
        Return IO.File.ReadAllBytes(Cartella & faceName & ".ttf")
    End Function

End Class
