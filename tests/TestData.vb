Imports System.Data.Common
Imports Fennoren.Web.Help

' The tests share one database: each puts in its own rows first, one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A store with one supplier payment of 1250.50 (A/12 of 1 Dec 2026, Mode SP|GRN) settling two
''' invoices. A test changes the values it needs, then Save puts them in place of the store's rows.
''' </summary>
Friend Class TestPayment
    Public Shared ReadOnly PaymentDate As New Date(2026, 12, 1)
    Public Store As New Dictionary(Of String, Object) From {
        {"StoreName", "Fennoren Store"}, {"StoreBrandName", "Fennoren Mart"}, {"Address1", "12 Main Road"},
        {"Address2", "Near Park"}, {"Address3", Nothing}, {"CityName", "Chennai"}, {"Pincode", "600001"},
        {"Email", "store@example.com"}, {"LandLine", "044-1234567"}, {"Precision", 2}}
    Public Payment As New Dictionary(Of String, Object) From {
        {"PaymentDate", PaymentDate}, {"PaymentSeries", "A"}, {"PaymentNumber", 12}, {"PaymentType", "SP"},
        {"SupplierCode", "S001"}, {"SupplierName", "Acme Supplies"}, {"Amount", 1250.5D}, {"PaymentMode", "Bank"},
        {"IsRTGS", 0}, {"BankName", "State"}, {"ChequeOrCreditCardNumber", "CHQ123"}, {"TransactionValidity", 0}}
    Public Adjustments As New List(Of Dictionary(Of String, Object)) From {
        Adjustment(New Date(2026, 11, 20), 101, "B-77", New Date(2026, 11, 19), 1000D),
        Adjustment(New Date(2026, 11, 21), 102, "B-78", New Date(2026, 11, 20), 250.5D)}
    ''' <summary>The store's values of options of group 1, by option id.</summary>
    Public Options As New Dictionary(Of Integer, String)
    Public ReadOnly StoreCode As Integer

    Public Sub New(ByVal storeCode As Integer)
        Me.StoreCode = storeCode
    End Sub

    Private Shared Function Adjustment(ByVal grnDate As Date, ByVal grnNumber As Integer, ByVal billNumber As String, ByVal billDate As Date, ByVal amount As Decimal) As Dictionary(Of String, Object)
        Return New Dictionary(Of String, Object) From {
            {"PaymentDate", PaymentDate}, {"PaymentSeries", "A"}, {"PaymentNumber", 12}, {"AdjustedType", "GRN"},
            {"GRNDate", grnDate}, {"GRNNumber", grnNumber}, {"BillNumber", billNumber}, {"BillDate", billDate}, {"Amount", amount}}
    End Function

    Public Sub Save()
        Using con As DbConnection = GetConnection()
            con.Open()
            For Each table As String In {"StoreOptionValue", "SupplierPaymentAdjustment", "SupplierPayment", "Store"}
                Execute(con, "DELETE FROM " & table & " WHERE StoreCode = @StoreCode", New Dictionary(Of String, Object))
            Next
            Insert(con, "Store", Store)
            Insert(con, "SupplierPayment", Payment)
            Adjustments.ForEach(Sub(row) Insert(con, "SupplierPaymentAdjustment", row))
            For Each optionId As Integer In Options.Keys
                Insert(con, "StoreOptionValue", New Dictionary(Of String, Object) From {{"OptionGroup", 1}, {"OptionId", optionId}, {"OptionValue", Options(optionId)}})
            Next
            Execute(con, "INSERT INTO Setup VALUES (1, 'Fennoren Cooperative') ON CONFLICT DO NOTHING", New Dictionary(Of String, Object))
        End Using
    End Sub

    Private Sub Insert(ByVal con As DbConnection, ByVal table As String, ByVal values As Dictionary(Of String, Object))
        Execute(con, "INSERT INTO " & table & " (StoreCode, " & String.Join(", ", values.Keys) & ") VALUES (@StoreCode, @" & String.Join(", @", values.Keys) & ")", values)
    End Sub

    Private Sub Execute(ByVal con As DbConnection, ByVal sql As String, ByVal values As Dictionary(Of String, Object))
        Using cmd As DbCommand = con.CreateCommand()
            cmd.CommandText = sql
            For Each value As KeyValuePair(Of String, Object) In values.Concat({New KeyValuePair(Of String, Object)("StoreCode", StoreCode)})
                Dim param As DbParameter = cmd.CreateParameter()
                param.ParameterName = value.Key
                param.Value = If(value.Value, DBNull.Value)
                cmd.Parameters.Add(param)
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>The print format, with the key and Mode set as the generic print page sets them.</summary>
    Public Function Format(Of T As {Fennoren.Shopaid.Interfaces.IPaymentPrint, New})(Optional ByVal mode As String = "SP|GRN", Optional ByVal number As Integer = 12) As T
        Dim print As New T
        print.StoreCode = StoreCode
        print.TransactionDate = PaymentDate
        print.TransactionSeries = "A"
        print.TransactionNumber = number
        print.Mode = mode
        Return print
    End Function

    ''' <summary>The PrintXML query that a page takes.</summary>
    Public Function PrintXml(ByVal printFormat As String, ByVal mode As String) As String
        Return String.Format("<Result><Output PrintFormat=""{0}"" StoreCode=""{1}"" TerminalNumber=""1"" TransDate=""2026-12-01"" TransSeries=""A"" TransactionNumber=""12"" Mode=""{2}"" Type=""Copy""/></Result>",
            printFormat, StoreCode, mode)
    End Function
End Class
