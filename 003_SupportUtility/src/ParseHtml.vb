''' <summary>
''' Moves images referenced by an HTML text into a target folder and rewrites the text to point at
''' them. getListaImmagini pulls the double-quoted src value of each img tag.
''' CreaListaImmaginiDestinazione maps each src to the folder by file name. CopiaListaImmagini then
''' walks both lists together, copying files and replacing paths. The two lists are paired by index,
''' so they must come from these calls in this order and without reordering.
''' </summary>
Public Class ParseHtml
    Public Shared Function getListaImmagini(ByVal testohtml As String) As List(Of String)
        Try
            Dim listaImg As New List(Of String)
            Dim listaSrcImg As New List(Of String)
            Dim listaTemp As New List(Of String)
            Dim i As Integer = 0
            Do While (i <> -1)
                ' The search runs on an upper-cased copy, so "<img" and "<IMG" both match, while
                ' the indexes still fit the original text; e.g. for <img src="a.png"> at 0, ">" is
                ' at 16 and the kept text is ` src="a.png"`.
                i = testohtml.ToUpper.IndexOf("<IMG", i)
                If (i <> -1) Then
                    Dim j As Integer = testohtml.IndexOf(">", i + 1)
                    If (j <> -1) Then
                        listaImg.Add(testohtml.Substring(i + 4, j - i - 4))
                    End If
                    ' A tag with no closing ">" sets i to -1 and ends the loop; otherwise the
                    ' search resumes from that ">".
                    i = j
                End If
            Loop
            'prendo solo la parte dello src
            For Each src In listaImg
                ' Only an attribute written exactly as src=" (no spaces, double quote) is found;
                ' i+5 skips those five characters, so ` src="a.png"` gives i=1, j=11 and "a.png".
                i = src.ToUpper.IndexOf("SRC=" & Chr(34))
                If i <> -1 Then
                    Dim j As Integer = src.IndexOf(Chr(34), i + 5)
                    If j <> -1 Then
                        listaSrcImg.Add(src.Substring(i + 5, j - i - 5))
                    End If
                End If
            Next

            Return (listaSrcImg)
        Catch ex As Exception
            Throw
        End Try
    End Function
    Public Shared Function CreaListaImmaginiDestinazione(ByVal pathimg As String, ByVal listasrcimg As List(Of String)) As List(Of String)
        Try
            Dim filedest As New List(Of String)
            For Each fileimg In listasrcimg
                ' With no backslash, LastIndexOf is -1 and the whole src is kept; pathimg is
                ' joined as is, so it needs its own trailing separator, e.g. "D:\img\" plus
                ' "C:\x\a.png" gives "D:\img\a.png".
                Dim i As Integer = fileimg.LastIndexOf("\")
                filedest.Add(pathimg + fileimg.Substring(i + 1))
            Next

            If listasrcimg.Count <> filedest.Count Then
                Throw New Exception("Errore 0xAA: dimensioni liste immagini differenti. Controllare il testo html e riprovare")
            End If

            Return (filedest)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns testohtml with every occurrence of each source path replaced by its paired
    ''' destination; a destination that already exists is not copied again, but its path is still
    ''' substituted.
    ''' </summary>
    Public Shared Function CopiaListaImmagini(ByVal pathimg As String, ByVal testohtml As String, ByVal listasrcimg As List(Of String), ByVal listaimg As List(Of String)) As String
        Try

            Dim i As Integer = 0
            For Each file In listasrcimg
                'verifico se il file di destinazione esiste
                If Not IO.File.Exists(listaimg(i)) Then
                    'se non esiste la cartella di destinazione esiste create anche quella!
                    If Not IO.Directory.Exists(pathimg) Then
                        ' The folder is created only when at least one copy is actually needed.
                        IO.Directory.CreateDirectory(pathimg)
                    End If
                    IO.File.Copy(file,
                                 listaimg(i))
                End If

                'sostituisco sul testo, in passag delle immagini, 
                'il percorso originale delle immagini con quello di destinazione

                testohtml = testohtml.Replace(file, listaimg(i))

                ' i keeps the destination list aligned with the For Each over the sources.
                i = i + 1
            Next
            Return (testohtml)
        Catch ex As Exception
            Throw
        End Try
    End Function


End Class
