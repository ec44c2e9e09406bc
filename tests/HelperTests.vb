Imports Fennoren.Payment.Transaction
Imports Fennoren.Web.Help

Public Class HelperTests

    <Theory>
    <InlineData("0", "Zero Only")>
    <InlineData("7", "Seven Only")>
    <InlineData("19", "Nineteen Only")>
    <InlineData("40", "Forty Only")>
    <InlineData("99", "Ninety Nine Only")>
    <InlineData("100", "One Hundred Only")>
    <InlineData("1250.50", "One Thousand Two Hundred Fifty and Fifty Paise Only")>
    <InlineData("99999", "Ninety Nine Thousand Nine Hundred Ninety Nine Only")>
    <InlineData("100000", "One Lakh Only")>
    <InlineData("150000", "One Lakh Fifty Thousand Only")>
    <InlineData("9999999", "Ninety Nine Lakh Ninety Nine Thousand Nine Hundred Ninety Nine Only")>
    <InlineData("10000000", "One Crore Only")>
    <InlineData("1000000000", "One Hundred Crore Only")>
    <InlineData("0.05", "Zero and Five Paise Only")>
    <InlineData("1250.500", "One Thousand Two Hundred Fifty and Fifty Paise Only")>
    Public Sub AmountInWordsUsesTheIndianSystemWithPaise(ByVal amount As String, ByVal words As String)
        Assert.Equal(words, AmountInWords(amount))
    End Sub

    <Fact>
    Public Sub PlugFormatRefusesANameWithNoFormatClass()
        Dim ex As ApplicationException = Assert.Throws(Of ApplicationException)(Function() PaymentFormatFactory.PlugFormat("ShowPaymentPrint4Quamemex"))
        Assert.Contains("ShowPaymentPrint4Quamemex", ex.Message)
    End Sub

End Class
