Imports GestionaleSemplice
Imports GestionaleSempliceDataModels
Imports MySql.Data.MySqlClient

''' <summary>
''' A core and a company database of the test's own, made from the shipped scripts by
''' License.Script.ValidaDatabase as Main does at start. CurrentSession points at them, and the
''' core's Bas_DataBase row at the company database, so ClsCurrent.Initialize(1) opens it.
''' </summary>
Public Class TestDb
    Implements IDisposable

    Public Const Master As String = "server=127.0.0.1;port=3306;user id=gs;password=gs;CharSet=utf8mb4;CheckParameters=false;SslMode=None;Pooling=false"
    Public ReadOnly Nome As String = "t_gs_" & Guid.NewGuid().ToString("N").Substring(0, 8)
    Public ReadOnly Core As String = "t_core_" & Nome.Substring(5)

    Shared Sub New()
        AutoMapper.Mapper.Reset()
        GSBLL.AutoMapperInitialize.Initialize()
    End Sub

    Public Sub New()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
        Dim cartella As String = AppDomain.CurrentDomain.BaseDirectory
        CurrentSession.DbMasterConnection = Master
        ' The repositories keep their lists in static fields: a new database starts them afresh.
        For Each m In GetType(RepoFornitori).Assembly.GetTypes().SelectMany(Function(t) t.GetMethods(Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static))
            If m.Name.StartsWith("Reset") AndAlso m.GetParameters().Length = 0 Then m.Invoke(Nothing, Nothing)
        Next
        CurrentSession.DbCoreConnection = Master & ";database=" & Core
        License.Script.ValidaDatabase(cartella, Core, Utility.VersioneDBCore, Utility.scriptCoreUtenti, CurrentSession.DbCoreConnection, Master)
        Esegui(CurrentSession.DbCoreConnection, "UPDATE Bas_DataBase SET NomeDataBase = @n, DbConnection = @c", Nome, Master & ";database=" & Nome)
        CurrentSession.DbConnection = Master & ";database=" & Nome
        CurrentSession.CurrentDBName = Nome
        License.Script.ValidaDatabase(cartella, Nome, Utility.VersioneInUso, Utility.scriptDB, CurrentSession.DbConnection, Master)
    End Sub

    ''' <summary>Runs a statement with @n, @c... taking the values in order; returns the first value read.</summary>
    Public Shared Function Esegui(conn As String, sql As String, ParamArray valori() As Object) As Object
        Using cn As New MySqlConnection(conn)
            cn.Open()
            Using cmd As New MySqlCommand(sql, cn)
                Dim nomi = System.Text.RegularExpressions.Regex.Matches(sql, "@\w+").Cast(Of System.Text.RegularExpressions.Match).Select(Function(m) m.Value).Distinct().ToList()
                For i = 0 To valori.Length - 1
                    cmd.Parameters.AddWithValue(nomi(i), valori(i))
                Next
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Esegui(Master, "DROP DATABASE IF EXISTS " & Nome & "; DROP DATABASE IF EXISTS " & Core)
    End Sub
End Class
