Imports System.Net
Imports System.IO

Public Class FtpClient
    ''' <summary>
    ''' The total passed here is the file size plus 20 KB; ProgressBar then receives the fixed
    ''' buffer size per chunk, not the bytes actually moved.
    ''' </summary>
    Public Event InitBar As Action(Of Integer)
    Public Event ProgressBar As Action(Of Integer)
    Public Event Finish As Action
    Public Destinazione As String
    Public Porta As String
    Public UserFTP As String
    Public PwdFTP As String
    Public FilePath As String
    Public FileName As String
    ''' <summary>
    ''' Working URI shared by all methods; it is overwritten at the start of each call.
    ''' </summary>
    Private _destinazione As String
    Sub UploadFile()
        Try
            _destinazione = Destinazione & ":" & Porta
            If Not Destinazione.StartsWith("ftp://") AndAlso Not Destinazione.StartsWith("ftp:\\") Then
                _destinazione = "ftp://" & Destinazione & ":" & Porta
            End If
            Dim request As FtpWebRequest = FtpWebRequest.Create(New Uri(_destinazione))
            request = FtpWebRequest.Create(New Uri(_destinazione & "/" & Me.FileName))
            request.Method = WebRequestMethods.Ftp.UploadFile
            ' Binary mode sends the bytes unchanged, with no line-ending conversion.
            request.UseBinary = True
            request.Credentials = New NetworkCredential(UserFTP, PwdFTP)
            Dim fileInfo As New System.IO.FileInfo(FilePath)
            ' The content length is the size of the local file at FilePath.
            request.ContentLength = fileInfo.Length
            Dim buffLength As Integer = 20 * 1024
            Dim buff(buffLength - 1) As Byte
            Dim contentLen As Integer
            Using fs As FileStream = fileInfo.OpenRead()
            Using strm As Stream = request.GetRequestStream()
            ' A priming read fills the first chunk; the loop ends when Read returns 0 at end of
            ' file.
            contentLen = fs.Read(buff, 0, buffLength)
            RaiseEvent InitBar(fileInfo.Length + 20 * 1024)
            While contentLen <> 0
                strm.Write(buff, 0, contentLen)
                contentLen = fs.Read(buff, 0, buffLength)
                ' Trace for a 50000-byte file: InitBar(70480), then reads of 20480, 20480 and 9040
                ' bytes each add 20480, so the bar reaches 61440.
                RaiseEvent ProgressBar(buffLength)
            End While
            strm.Close()
            End Using
            fs.Close()
            End Using
            ' Finish is raised only after both streams have closed, so the upload is complete by
            ' then.
            RaiseEvent Finish()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Reads the remote file's modification time with an MDTM request, turns LastModified into text
    ''' and returns Utility.TryParse of that text with a fixed default date as its second argument.
    ''' </summary>
    Function GetDateFile() As Date
        Try
            _destinazione = Destinazione & ":" & Porta
            If Not Destinazione.StartsWith("ftp://") AndAlso Not Destinazione.StartsWith("ftp:\\") Then
                _destinazione = "ftp://" & Destinazione & ":" & Porta
            End If
            Dim request As FtpWebRequest = FtpWebRequest.Create(New Uri(_destinazione & "/" & Me.FileName))
            request.Method = WebRequestMethods.Ftp.GetDateTimestamp
            request.UseBinary = True
            request.Credentials = New NetworkCredential(Me.UserFTP, Me.PwdFTP)
            Dim response As FtpWebResponse = request.GetResponse()
            Dim data As String = response.LastModified
            response.Close()
            Return Utility.TryParse(data, New Date(1900, 1, 1))
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Sub DownloadFile()
        Try
            _destinazione = Destinazione & ":" & Porta
            If Not Destinazione.StartsWith("ftp://") AndAlso Not Destinazione.StartsWith("ftp:\\") Then
                _destinazione = "ftp://" & Destinazione & ":" & Porta
            End If
            ' A separate SIZE request runs first, only so that the download can give InitBar a
            ' total before any data arrives.
            Dim reqsize As FtpWebRequest = FtpWebRequest.Create(New Uri(_destinazione & "/" & Me.FileName))
            reqsize.Method = WebRequestMethods.Ftp.GetFileSize
            reqsize.UseBinary = True
            reqsize.Credentials = New NetworkCredential(Me.UserFTP, Me.PwdFTP)
            Dim responsesize As FtpWebResponse = reqsize.GetResponse()
            Dim size As Long = responsesize.ContentLength
            responsesize.Close()
            Dim request As FtpWebRequest = FtpWebRequest.Create(New Uri(_destinazione & "/" & Me.FileName))
            request.Method = WebRequestMethods.Ftp.DownloadFile ' RETR
            request.UseBinary = True
            request.Credentials = New NetworkCredential(Me.UserFTP, Me.PwdFTP)
            request.Method = Net.WebRequestMethods.Ftp.DownloadFile
            Using response As FtpWebResponse = request.GetResponse()
            Dim responseStream As Stream
            Dim reader As StreamReader
            responseStream = response.GetResponseStream()
            reader = New StreamReader(responseStream)

            ' FileMode.Create overwrites any existing local file at FilePath.
            Using FileDestination As New FileStream(Me.FilePath, FileMode.Create)
                ' Chunks here are 2 KB, but the InitBar total still adds 20 KB to the remote size.
                Dim bufferLength As Integer = 2 * 1024
                Dim buffer = New Byte(bufferLength - 1) {}
                Dim contentLength = responseStream.Read(buffer, 0, bufferLength)
                Dim status = response.StatusDescription
                RaiseEvent InitBar(size + 20 * 1024)
                While (contentLength > 0)
                    FileDestination.Write(buffer, 0, contentLength)
                    contentLength = responseStream.Read(buffer, 0, bufferLength)
                    ' Each loop pass adds the full 2048 bytes to the progress, even when the last
                    ' chunk is shorter.
                    RaiseEvent ProgressBar(bufferLength)
                End While
                RaiseEvent Finish()
            End Using

            reader.Close()
            response.Close()
            End Using

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Sub DeleteFile()

        Try

            _destinazione = Destinazione & ":" & Porta
            If Not Destinazione.StartsWith("ftp://") AndAlso Not Destinazione.StartsWith("ftp:\\") Then
                _destinazione = "ftp://" & Destinazione & ":" & Porta
            End If
            Dim request As FtpWebRequest = FtpWebRequest.Create(New Uri(_destinazione & "/" & Me.FileName))
            ' Issues a DELE command for FileName; the response is closed without reading its body.
            request.Method = WebRequestMethods.Ftp.DeleteFile
            request.UseBinary = True
            request.Credentials = New NetworkCredential(Me.UserFTP, Me.PwdFTP)
            Dim response As FtpWebResponse = request.GetResponse()
            Dim responseStream As Stream
            Dim reader As StreamReader
            responseStream = response.GetResponseStream()
            response.Close()
        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    ''' <summary>
    ''' Returns the names of .bak files in the server's base directory. It requests a detailed LIST,
    ''' splits the text on CRLF and drops the first 55 characters of each line, so it relies on a
    ''' fixed-width listing where the name starts at column 55. A line shorter than that makes
    ''' Remove throw, and the inner Catch skips that line.
    ''' </summary>
    Function ElencoFile() As List(Of String)
        Dim ListFile As New List(Of String)
        Try
            _destinazione = Destinazione & ":" & Porta
            If Not Destinazione.StartsWith("ftp://") AndAlso Not Destinazione.StartsWith("ftp:\\") Then
                _destinazione = "ftp://" & Destinazione & ":" & Porta
            End If
            ' The listing targets the base URI itself, without FileName.
            Dim request As FtpWebRequest = FtpWebRequest.Create(New Uri(_destinazione))
            request.Method = WebRequestMethods.Ftp.ListDirectoryDetails
            request.Credentials = New NetworkCredential(Me.UserFTP, Me.PwdFTP)
            Dim fileList As String()
            Using response As FtpWebResponse = request.GetResponse()
            Dim responseStream As Stream
            Dim reader As StreamReader
            responseStream = response.GetResponseStream()
            reader = New StreamReader(responseStream)
            fileList = reader.ReadToEnd().Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
            reader.Close()
            response.Close()
            End Using
            For Each FileName As String In fileList
                Try
                    Dim nameFile = FileName.Remove(0, 55)
                    If nameFile.EndsWith(".bak") Then ListFile.Add(nameFile)
                Catch ex As Exception
                End Try

            Next
            Return ListFile
        Catch ex As Exception
            ' A bare Throw keeps the original stack trace.
            Throw
        End Try
    End Function

End Class
