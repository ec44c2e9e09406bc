Imports Fennoren.Payment.Transaction

''' <summary>The print formats' rules, through CreatePrint as the pages call it.</summary>
Public Class PrintFormatTests
    Private ReadOnly Payment As New TestPayment(9002)

    <Fact>
    Public Sub StoreHeaderListsTheFilledLinesOnly()
        Payment.Save()
        Dim full As PaymentPrintAcknowledgement4Quamemex = Payment.Format(Of Acknowledgement4Quamemex)().CreatePrint()
        Assert.Equal(String.Join(vbCrLf, "Fennoren Mart", "12 Main Road,", "Near Park,", "Chennai - 600001", "E-mail : store@example.com",
            "Phone : 044-1234567", "", "ACKNOWLEDGEMENT", ""), full.CellHeader.Text)

        For Each column As String In {"StoreBrandName", "Address2", "Email", "LandLine"}
            Payment.Store(column) = Nothing
        Next
        Payment.Save()
        Dim plain As PaymentPrint4Quamemex = Payment.Format(Of Quamemex)().CreatePrint()
        Assert.Equal(String.Join(vbCrLf, "Fennoren Store", "12 Main Road,", "Chennai - 600001", "SUPPORTING VOUCHER", ""), plain.CellHeader.Text)
    End Sub

    <Theory>
    <InlineData(Nothing)>
    <InlineData("")>
    Public Sub StoreWithoutBrandNameIsNamedByItsStoreNameAndSetup(ByVal brandName As String)
        Payment.Store("StoreBrandName") = brandName
        Payment.Save()
        Dim report As PaymentPrint4Quamemex = Payment.Format(Of Quamemex)().CreatePrint()
        Dim acknowledgement As PaymentPrintAcknowledgement4Quamemex = report.SubrptAcc.ReportSource
        Assert.StartsWith("Fennoren Store" & vbCrLf, report.CellHeader.Text)
        Assert.StartsWith("Fennoren Store" & vbCrLf, acknowledgement.CellHeader.Text)
        Assert.Equal("Received From the   Fennoren Cooperative", acknowledgement.cellCustomer.Text)
    End Sub

    <Fact>
    Public Sub VoucherShowsThePaymentAndARowPerSettledInvoice()
        Payment.Save()
        Dim report As PaymentPrint4Quamemex = Payment.Format(Of Quamemex)().CreatePrint()
        Assert.Equal("Date: 01-Dec-2026", report.cellDate.Text)
        Assert.Equal("Voucher No: 12", report.cellVoucherNo.Text)
        Assert.Equal("12", report.cellVoucherNumber.Text)
        Assert.Equal("Rs.1250.50", report.cellRs.Text)
        Assert.Equal("Rupess One Thousand Two Hundred Fifty and Fifty Paise Only", report.cellRupees.Text)
        Assert.Equal("Passed for Rs.    1250.50", report.cellTotalAmount.Text)
        Assert.Equal("Paid To: Acme Supplies", report.cellPaidTo.Text)
        Assert.Equal("Voucher No: 12", CType(report.SubrptAcc.ReportSource, PaymentPrintAcknowledgement4Quamemex).cellVoucherNo.Text)

        Dim rows As DataRowCollection = CType(report.DataSource, DataSet).Tables(report.DataMember).Rows
        Dim cells() As DevExpress.XtraReports.UI.XRTableCell = {report.cellVoucherDate, report.cellGRNNumber, report.cellBillNumber, report.cellBillDate, report.cellBillAmount}
        Dim bound = Function(row As DataRow) cells.Select(Function(cell) CStr(row(cell.DataBindings(0).DataMember.Split("."c)(1)))).ToArray()
        Assert.Equal(2, rows.Count)
        Assert.Equal({"20-Nov-2026", "101", "B-77", "19-Nov-2026", "1000.00"}, bound(rows(0)))
        Assert.Equal({"21-Nov-2026", "102", "B-78", "20-Nov-2026", "250.50"}, bound(rows(1)))
    End Sub

    <Theory>
    <InlineData(1, "1", "duplicate", "DUPLICATE")>
    <InlineData(0, "1", "duplicate", "")>
    <InlineData(1, "0", "duplicate", "")>
    <InlineData(1, "1", "", "")>
    <InlineData(1, Nothing, Nothing, "")>
    Public Sub WatermarkNeedsAValidPaymentOption118AndText(ByVal validity As Integer, ByVal option118 As String, ByVal option119 As String, ByVal watermark As String)
        Payment.Payment("TransactionValidity") = validity
        If option118 IsNot Nothing Then Payment.Options(118) = option118
        If option119 IsNot Nothing Then Payment.Options(119) = option119
        Payment.Save()
        Dim report As PaymentPrint4Quamemex = Payment.Format(Of Quamemex)().CreatePrint()
        Assert.Equal(watermark, report.Watermark.Text)
    End Sub

    <Theory>
    <InlineData("Cash", 0, "")>
    <InlineData("Bank", 1, "Vide  State Bank     Draft/Cheque No.CHQ123")>
    <InlineData("Bank", 0, "Vide  State Bank     Draft/Cheque No.CHQ123")>
    <InlineData("CreditCard", 0, "Vide   Draft/Cheque No.CHQ123")>
    Public Sub PaymentModeDecidesTheBankLine(ByVal mode As String, ByVal isRtgs As Integer, ByVal bankLine As String)
        Payment.Payment("PaymentMode") = mode
        Payment.Payment("IsRTGS") = isRtgs
        Payment.Save()
        Dim report As PaymentPrintAcknowledgement4Quamemex = Payment.Format(Of Acknowledgement4Quamemex)().CreatePrint()
        Assert.Equal(bankLine, report.cellBank.Text)
    End Sub

    <Fact>
    Public Sub PaymentThatIsNotThereFailsAtStage3()
        Payment.Save()
        Dim ex As ApplicationException = Assert.Throws(Of ApplicationException)(Function() Payment.Format(Of Acknowledgement4Quamemex)(number:=13).CreatePrint())
        Assert.EndsWith("ErrChk :   3", ex.Message)
    End Sub

    <Theory>
    <InlineData(0, "Rs.1251", "One Thousand Two Hundred Fifty One Only")>
    <InlineData(3, "Rs.1250.500", "One Thousand Two Hundred Fifty and Fifty Paise Only")>
    Public Sub StorePrecisionDecidesTheAmountsDecimals(ByVal precision As Integer, ByVal amount As String, ByVal words As String)
        Payment.Store("Precision") = precision
        Payment.Save()
        Dim report As PaymentPrint4Quamemex = Payment.Format(Of Quamemex)().CreatePrint()
        Assert.Equal(amount, report.cellRs.Text)
        Assert.Equal("Rupess " & words, report.cellRupees.Text)
    End Sub

End Class
