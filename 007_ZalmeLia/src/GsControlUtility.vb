' Shared conversion and formatting helpers: trimmed strings with a fallback, dates formatted with
' patterns read from the application settings, decimal parsing with a default, thousands-grouped
' numbers and a check that a DataSet holds rows. Every converter catches its own exceptions and
' returns a fallback instead of throwing.
Imports System.Reflection
Imports System.Configuration
Public Class GsControlUtility
    Public Shared ExportCompletato As String = "Export completato con successo! Aprire il file?"
    Public Shared ExportSenzaDati As String = "Attenzione, Nessun record da stampare!"
    Public Shared DictionaryPropertyInfo As New Dictionary(Of String, PropertyInfo)


    ''' <summary>
    ''' A Nothing argument throws inside ToString and yields DefReturn. DBNull.Value converts to an
    ''' empty string, not to DefReturn.
    ''' </summary>
    Public Shared Function TryParse(par As Object, DefReturn As String) As String
        Try
            Return par.ToString.Trim
        Catch ex As Exception
            Return DefReturn
        End Try
    End Function

    ''' <summary>
    ''' Ritona una data in formato uk - it "dd/mm/yyyy"
    ''' </summary>
    ''' <param name="par"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DateOutput(par As Object) As String
        Try

            ' 1900-01-01 is treated as "no date" and gives "". A Nothing argument fails on Equals,
            ' and a non-date fails in CDate; both give "". The pattern comes from the
            ' DateShortFormatString setting.
            If par.Equals(New Date(1900, 1, 1)) OrElse par Is DBNull.Value Then Return ("")
            Return CDate(par).ToString(ConfigurationManager.AppSettings("DateShortFormatString"))
        Catch ex As Exception
            Return ("")
        End Try
    End Function

    ''' <summary>
    '''  Usa il formato "dd/mm/yyyy hh:mm:ss"
    ''' </summary>
    ''' <param name="par"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DateLongOutput(par As Object) As String
        Try

            ' Only the exact value 1900-01-01 01:01:01 counts as empty, so midnight on 1900-01-01
            ' is still formatted.
            If par.Equals(New Date(1900, 1, 1, 1, 1, 1)) OrElse par Is DBNull.Value Then Return ("")
            Return CDate(par).ToString(ConfigurationManager.AppSettings("DateLongFormatString"))
        Catch ex As Exception
            Return ("")
        End Try
    End Function

    Public Shared Function tryparseDecimal(val As Object, defval As Decimal) As Decimal

        Try
            ' Decimal.Parse follows the current culture, so separators in the text must match it.
            ' Any failure, including Nothing, returns defval.
            Return Decimal.Parse(val.ToString)
        Catch ex As Exception
            Return defval
        End Try
    End Function

    Public Shared Function EuroOut(Num As Decimal, Optional NumDec As String = "2") As String
        Try
            ' NumDec is spliced into the pattern: with the default "2" it becomes "{0:N2}", so
            ' 1234.5 prints with group separators and two decimals in the current culture. If
            ' formatting throws a FormatException, plain ToString is used instead.
            Return String.Format("{0:N" & NumDec & "}", Num)
        Catch ex As FormatException
            Return Num.ToString
        End Try
    End Function
    Public Shared Function DatasetIsFull(Ds As DataSet) As Boolean
        ' Only the table named "Table", the default name given by DataAdapter.Fill, is checked. It
        ' must exist and have at least one row.
        If Not Ds Is Nothing AndAlso Not Ds.Tables("Table") Is Nothing AndAlso Ds.Tables("Table").Rows.Count > 0 Then
            Return True
        End If
        Return False
    End Function
End Class
