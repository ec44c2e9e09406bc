Imports System.Data.Common

Namespace Global.Fennoren.Shopaid.Data4Sql

    ''' <summary>
    ''' The store that the filter selects, read on the caller's connection.
    ''' </summary>
    Public Class Store
        Public ReadOnly Precision As Integer

        Public Sub New(ByVal filter As String, ByVal con As DbConnection)
            Precision = CInt(Record.ReadField(con, "SELECT Precision FROM Store WHERE " & filter))
        End Sub
    End Class

    ''' <summary>
    ''' The setup record that the filter selects, read on the caller's connection.
    ''' </summary>
    Public Class Setup
        Public ReadOnly Information As String

        Public Sub New(ByVal filter As String, ByVal con As DbConnection)
            Information = CStr(Record.ReadField(con, "SELECT Information FROM Setup WHERE " & filter))
        End Sub
    End Class

    Friend Module Record
        ''' <summary>The first column of the first row, or Nothing where there is none.</summary>
        Friend Function ReadField(ByVal con As DbConnection, ByVal sql As String) As Object
            Using cmd As DbCommand = con.CreateCommand()
                cmd.CommandText = sql
                Dim value As Object = cmd.ExecuteScalar()
                Return If(TypeOf value Is DBNull, Nothing, value)
            End Using
        End Function
    End Module

End Namespace
