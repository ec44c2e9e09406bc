Imports System.Configuration
Imports System.Data.Common
Imports Npgsql
Imports NpgsqlTypes

Namespace Global.Fennoren.Web.Help

    ''' <summary>
    ''' Database access and text helpers shared by the print formats and pages.
    ''' </summary>
    Public Module Helper

        Private ReadOnly Units() As String = {"", "One", "Two", "Three", "Four", "Five", "Six", "Seven", "Eight", "Nine", "Ten",
            "Eleven", "Twelve", "Thirteen", "Fourteen", "Fifteen", "Sixteen", "Seventeen", "Eighteen", "Nineteen"}
        Private ReadOnly Tens() As String = {"", "", "Twenty", "Thirty", "Forty", "Fifty", "Sixty", "Seventy", "Eighty", "Ninety"}
        Private ReadOnly Scales() As Long = {10000000, 100000, 1000, 100}
        Private ReadOnly ScaleNames() As String = {"Crore", "Lakh", "Thousand", "Hundred"}

        ''' <summary>A new, closed connection from the "Fennoren" connection string of the configuration.</summary>
        Public Function GetConnection() As DbConnection
            Return New NpgsqlConnection(ConfigurationManager.ConnectionStrings("Fennoren").ConnectionString)
        End Function

        ''' <summary>
        ''' Runs the named database function with the one value on a connection of its own and returns
        ''' its text, or the error's message.
        ''' </summary>
        Public Function GetResult4StoredProcedure(ByVal procedureName As String, ByVal value As String) As String
            Try
                Using con As DbConnection = GetConnection()
                    con.Open()
                    Using cmd As DbCommand = con.CreateCommand()
                        cmd.CommandText = "SELECT " & procedureName & "(@value)"
                        ' Sent untyped, so the server takes the type of the function's parameter.
                        cmd.Parameters.Add(New NpgsqlParameter("value", NpgsqlDbType.Unknown) With {.Value = value})
                        Return Convert.ToString(cmd.ExecuteScalar())
                    End Using
                End Using
            Catch ex As Exception
                Return ex.Message
            End Try
        End Function

        ''' <summary>The store's value of the option, or Nothing where it is not set.</summary>
        Public Function GetOptionValue(ByVal optionGroup As Integer, ByVal optionId As Integer, ByVal storeCode As Integer, ByVal con As DbConnection, ByVal transaction As DbTransaction) As Object
            Using cmd As DbCommand = con.CreateCommand()
                cmd.Transaction = transaction
                cmd.CommandText = "SELECT OptionValue FROM StoreOptionValue WHERE OptionGroup = @group AND OptionId = @option AND StoreCode = @store"
                cmd.Parameters.Add(New NpgsqlParameter("group", optionGroup))
                cmd.Parameters.Add(New NpgsqlParameter("option", optionId))
                cmd.Parameters.Add(New NpgsqlParameter("store", storeCode))
                Dim value As Object = cmd.ExecuteScalar()
                Return If(TypeOf value Is DBNull, Nothing, value)
            End Using
        End Function

        ''' <summary>The to_char format that the database functions apply to a store's amounts.</summary>
        Public Function GetPrecision4FormatFnc(ByVal precision As Integer) As String
            Return "FM999999999990" & If(precision > 0, "." & New String("0"c, precision), "")
        End Function

        ''' <summary>
        ''' The amount in English words in the Indian system (thousand, lakh, crore), decimals as paise.
        ''' </summary>
        Public Function AmountInWords(ByVal amountText As String) As String
            Dim amount As Decimal = Decimal.Parse(amountText, Globalization.CultureInfo.InvariantCulture)
            Dim totalPaise As Long = CLng(Math.Round(amount * 100, MidpointRounding.AwayFromZero))
            Dim words As String = If(totalPaise < 100, "Zero", NumberInWords(totalPaise \ 100))
            If totalPaise Mod 100 > 0 Then words &= " and " & NumberInWords(totalPaise Mod 100) & " Paise"
            Return words & " Only"
        End Function

        Private Function NumberInWords(ByVal number As Long) As String
            For i As Integer = 0 To Scales.Length - 1
                If number >= Scales(i) Then
                    Return (NumberInWords(number \ Scales(i)) & " " & ScaleNames(i) & " " & NumberInWords(number Mod Scales(i))).Trim()
                End If
            Next
            If number < 20 Then Return Units(CInt(number))
            Return (Tens(CInt(number \ 10)) & " " & Units(CInt(number Mod 10))).Trim()
        End Function

        ''' <summary>The name of the folder that holds the web application.</summary>
        Public Function GetParentFolderName() As String
            Return IO.Path.GetFileName(System.Web.HttpRuntime.AppDomainAppPath.TrimEnd(IO.Path.DirectorySeparatorChar))
        End Function

    End Module

End Namespace
