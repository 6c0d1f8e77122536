Imports System.IO
Imports GestionaleSempliceDataModels
Imports GestionaleSempliceDataModels.DBCoreUtenti

''' <summary>
''' The company database in use and its folders. The folders sit under the program folder, in
''' Azienda\&lt;alias&gt;\, and are created when missing; each path ends with a separator.
''' </summary>
Public Module ClsCurrent

    Public Property CurrentDBAliasName As String

    ''' <summary>Reads the Bas_DataBase row and makes its database the session's one.</summary>
    Public Sub Initialize(id As Short)
        Using repo As New RepoDataBase
            Dim db = repo.getDataBase(id)
            If db Is Nothing Then Exit Sub
            CurrentSession.DbConnection = db.DbConnection
            CurrentSession.CurrentDBName = db.NomeDataBase
            CurrentDBAliasName = db.AliasDataBase
        End Using
    End Sub

    Private Function Cartella(ParamArray parti() As String) As String
        Dim p As String = Path.Combine(parti)
        If Not Directory.Exists(p) Then Directory.CreateDirectory(p)
        Return p & Path.DirectorySeparatorChar
    End Function

    Public ReadOnly Property CurrentPathAzienda As String
        Get
            Return Cartella(Application.StartupPath, "Azienda")
        End Get
    End Property

    Private ReadOnly Property CartellaAzienda As String
        Get
            Return Cartella(CurrentPathAzienda, If(CurrentDBAliasName, ""))
        End Get
    End Property

    Public ReadOnly Property CurrentPathFilePdf As String
        Get
            Return Cartella(CartellaAzienda, "Pdf")
        End Get
    End Property

    Public ReadOnly Property CurrentPathLog As String
        Get
            Return Cartella(CartellaAzienda, "Log")
        End Get
    End Property

    ''' <summary>The company logo, a JPEG file (it may not exist yet).</summary>
    Public ReadOnly Property CurrentPathImgAziendale As String
        Get
            Return CartellaAzienda & "logo.jpg"
        End Get
    End Property

    ''' <summary>
    ''' The folder of setting "AllegatiFilePath". With none, Allegati in the company folder is
    ''' stored as the setting, which the e-mail job and the attachment lists read.
    ''' </summary>
    Public ReadOnly Property CurrentAllegatiFilePath As String
        Get
            Dim impostata As String = Utility.TryParse(New Setting("AllegatiFilePath").getValore(), "")
            If impostata <> "" Then Return impostata
            impostata = Cartella(CartellaAzienda, "Allegati")
            Call New Setting("AllegatiFilePath", impostata).save()
            Return impostata
        End Get
    End Property

End Module
