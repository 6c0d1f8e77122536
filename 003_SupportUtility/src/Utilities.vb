' Shared conversion helpers for values that may come from a database. The TryParse overloads are
' chosen by the type of the default argument and return that default on DBNull, Nothing or a
' failed parse. Other helpers convert between dates and Unix seconds, double single quotes for SQL
' text, format numbers and turn a Boolean into 1 or 0.
Imports System.Globalization

Public Class Utilities

    Public Shared Function DateTimeToUnixTimestamp(ByVal dateTime As DateTime) As Double
        ' The epoch is built with unspecified Kind and ToLocalTime treats it as UTC, so the input
        ' is compared against the epoch expressed in local time.
        Return (dateTime - New DateTime(1970, 1, 1).ToLocalTime()).TotalSeconds
    End Function

    Public Shared Function ToDateTimeFromEpoch(ByVal intDate As Long) As DateTime
        ' Seconds times 10,000,000 gives ticks, e.g. 86400 lands one day after the epoch; the
        ' result has Kind Utc.
        Return New DateTime(1970, 1, 1, 0, 0, 0, 0, DateTimeKind.Utc).AddTicks(intDate * 10000000)
    End Function


    Public Shared Function ControlloApici(ByVal vValue As String) As String
        ' Nothing becomes an empty string through TryParse before the quotes are doubled.
        Return TryParse(vValue, "").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Nothing throws inside the Try and returns DefReturn, but DBNull gives an empty string, not
    ''' DefReturn.
    ''' </summary>
    Public Shared Function TryParse(par As Object, DefReturn As String) As String
        Try
            Return par.ToString.Trim
        Catch ex As Exception
            Return DefReturn
        End Try
    End Function

    ''' <summary>
    ''' Nothing makes par.Equals throw, which also returns DefReturn; parsing uses the current
    ''' culture.
    ''' </summary>
    Public Shared Function TryParse(par As Object, DefReturn As Integer) As Integer
        Try
            If Not par.Equals(DBNull.Value) Then
                Return Int32.Parse(par.ToString.Trim)
            Else
                Return DefReturn
            End If
        Catch ex As Exception
            Return DefReturn
        End Try
    End Function

    Public Shared Function TryParse(par As Object, DefReturn As Short) As Short
        Try
            If Not par.Equals(DBNull.Value) Then
                Return Short.Parse(par.ToString.Trim)
            Else
                Return DefReturn
            End If
        Catch ex As Exception
            Return DefReturn
        End Try
    End Function

    Public Shared Function TryParseByte(par As Object, DefReturn As Byte) As Byte
        Try
            If Not par.Equals(DBNull.Value) Then
                Return Byte.Parse(par.ToString.Trim)
            Else
                Return DefReturn
            End If
        Catch ex As Exception
            Return DefReturn
        End Try
    End Function

    Public Shared Function TryParse(par As Object, DefReturn As Boolean) As Boolean
        Try
            If Not par.Equals(DBNull.Value) Then
                ' Boolean.Parse accepts only "True" or "False" in any case, so "1" returns
                ' DefReturn.
                Return Boolean.Parse(par.ToString.Trim)
            Else
                Return DefReturn
            End If
        Catch ex As Exception
            Return DefReturn
        End Try
    End Function

    Public Shared Function TryParse(par As Object, DefReturn As Decimal) As Decimal
        Try
            If Not par.Equals(DBNull.Value) Then
                Return Decimal.Parse(par.ToString.Trim)
            Else
                Return DefReturn
            End If

        Catch ex As Exception
            Return DefReturn
        End Try
    End Function

    Public Shared Function TryParse(par As Object, DefReturn As Double) As Double
        Try
            If Not par.Equals(DBNull.Value) Then
                Return Double.Parse(par.ToString.Trim)
            Else
                Return DefReturn
            End If

        Catch ex As Exception
            Return DefReturn
        End Try
    End Function

    Public Shared Function TryParse(par As Object, DefReturn As Date) As Date
        Try
            If TypeOf par Is Date Then
                Return CDate(par)
            ElseIf par Is DBNull.Value Then
                Return DefReturn
            Else
                ' Strings are read with Italian rules, day before month; an object that CStr
                ' cannot convert ends in the catch.
                Return Date.Parse(CStr(par), CultureInfo.CreateSpecificCulture("it-IT"))
            End If
        Catch ex As Exception
            Return DefReturn
        End Try

    End Function

    Public Shared Function TryParseDecimal(ByVal val As Object, ByVal defval As Decimal) As Decimal
        Try
            If val Is Nothing OrElse val Is DBNull.Value Then
                Return defval

            End If
            Dim c As Decimal
            ' A failed TryParse leaves c at 0, so unparsable text returns 0, not defval.
            Decimal.TryParse(val.ToString, c)
            Return c
        Catch
            Return defval
        End Try
    End Function

    Public Shared Function ValutaOut(ByVal Num As Decimal, Optional ByVal NumDec As String = "2") As String
        Try
            ' NumDec becomes the precision of the N format, e.g. "2" gives {0:N2} with group
            ' separators from the current culture; non-numeric NumDec throws FormatException and
            ' falls back to plain ToString.
            Return String.Format("{0:N" & NumDec & "}", Num)
        Catch ex As FormatException

            Return Num.ToString

        End Try
    End Function

    Public Shared Function BoolToNumber(Of t)(ByVal var As Boolean, DefReturn As t) As t
        Try
            ' IIf yields a boxed 1 or 0 that is then converted to t; if that conversion fails,
            ' DefReturn is returned.
            Return IIf(var, 1, 0)
        Catch ex As Exception
            Return DefReturn
        End Try
    End Function

End Class
