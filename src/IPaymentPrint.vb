Namespace Global.Fennoren.Shopaid.Interfaces

    ''' <summary>
    ''' A print format: the pages set the transaction's key and Mode, then CreatePrint builds the report.
    ''' </summary>
    Public Interface IPaymentPrint
        Property StoreCode() As Integer
        Property TerminalNumber() As Integer
        Property TransactionDate() As Date
        Property TransactionNumber() As Integer
        Property TransactionSeries() As String
        Property Type() As String
        Property FilePath() As String
        Property Mode() As String
        Function CreatePrint() As Object
    End Interface

End Namespace
