Imports System.Data.Common

Namespace Global.Fennoren.Web.Util4PaymentPrint

    ''' <summary>
    ''' Runs the supplier payment functions for one payment (PDate, SCode, PSeries and PNumber of the
    ''' hashtable) and returns their XML text, or the error's message.
    ''' </summary>
    Public Class PaymentHelper

        Public Shared Function GetSupplierPayments4CopyPrint(ByVal con As DbConnection, ByVal params As Hashtable, ByVal mode As String, ByVal format As String) As String
            Return RunFunction(con, "ssp_GetSupplierPayments4CopyPrint(@PDate::date, @SCode, @PSeries, @PNumber, @Mode, @Format)", params, mode, format, Nothing)
        End Function

        Public Shared Function GetSupplierPaymentAdjustments4CopyPrint(ByVal con As DbConnection, ByVal params As Hashtable, ByVal mode As String, ByVal format As String, ByVal adjustmentMode As String) As String
            Return RunFunction(con, "ssp_GetSupplierPaymentAdjustments4CopyPrint(@PDate::date, @SCode, @PSeries, @PNumber, @Mode, @Format, @AdjustmentMode)", params, mode, format, adjustmentMode)
        End Function

        Private Shared Function RunFunction(ByVal con As DbConnection, ByVal functionCall As String, ByVal params As Hashtable, ByVal mode As String, ByVal format As String, ByVal adjustmentMode As String) As String
            Dim values As New Hashtable(params)
            values("Mode") = mode
            values("Format") = format
            If adjustmentMode IsNot Nothing Then values("AdjustmentMode") = adjustmentMode
            Try
                Using cmd As DbCommand = con.CreateCommand()
                    cmd.CommandText = "SELECT " & functionCall
                    For Each key As String In values.Keys
                        Dim param As DbParameter = cmd.CreateParameter()
                        param.ParameterName = key
                        param.Value = values(key)
                        cmd.Parameters.Add(param)
                    Next
                    Return Convert.ToString(cmd.ExecuteScalar())
                End Using
            Catch ex As Exception
                Return ex.Message
            End Try
        End Function

    End Class

End Namespace
