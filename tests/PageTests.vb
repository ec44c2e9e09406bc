Imports System.Configuration
Imports System.Net
Imports System.Text.RegularExpressions

''' <summary>The pages as a user calls them, over HTTP on the site that start.sh serves.</summary>
Public Class PageTests
    Private ReadOnly Payment As New TestPayment(9001)

    Public Sub New()
        Payment.Save()
    End Sub

    Private Function Page(ByVal pageName As String, ByVal printFormat As String, Optional ByVal mode As String = "SP|GRN") As String
        Using client As New WebClient
            Return client.DownloadString(ConfigurationManager.AppSettings("SiteUrl") & pageName & "?PrintXML=" & Uri.EscapeDataString(Payment.PrintXml(printFormat, mode)))
        End Using
    End Function

    ''' <summary>How many detail rows show each of the two settled invoices.</summary>
    Private Shared Sub AssertInvoiceRows(ByVal expected As Integer, ByVal html As String)
        For Each bill As String In {"<td><div>B-77</div></td><td><div>19-Nov-2026</div></td><td><div>1000.00</div>", "<td><div>B-78</div></td><td><div>20-Nov-2026</div></td><td><div>250.50</div>"}
            Assert.Equal(expected, Regex.Matches(html, Regex.Escape(bill)).Count)
        Next
    End Sub

    <Fact>
    Public Sub GenericPageShowsTheVoucherWithTheAcknowledgementInside()
        Dim html As String = Page("ShowQuamemexPaymentPrint.aspx", "Quamemex")
        Assert.Contains("SUPPORTING VOUCHER", html)
        Assert.Contains("Paid To: Acme Supplies", html)
        Assert.Contains("Passed for Rs.    1250.50", html)
        Assert.Contains("We,   Acme Supplies", html)
        Assert.True(html.IndexOf("SUPPORTING VOUCHER") < html.IndexOf("ACKNOWLEDGEMENT"))
        AssertInvoiceRows(2, html)
    End Sub

    <Fact>
    Public Sub GenericPageShowsTheAcknowledgementAlone()
        Dim html As String = Page("ShowQuamemexPaymentPrint.aspx", "Acknowledgement4Quamemex")
        Assert.Contains("ACKNOWLEDGEMENT", html)
        Assert.Contains("Rs.1250.50", html)
        Assert.DoesNotContain("SUPPORTING VOUCHER", html)
        AssertInvoiceRows(1, html)
    End Sub

    <Fact>
    Public Sub VoucherPageShowsTheVoucher()
        Dim html As String = Page("ShowPaymentPrint4Quamemex.aspx", "")
        Assert.Contains("SUPPORTING VOUCHER", html)
        Assert.Contains("Paid To: Acme Supplies", html)
        Assert.Contains("ACKNOWLEDGEMENT", html)
        AssertInvoiceRows(2, html)
    End Sub

    <Fact>
    Public Sub AcknowledgementPageShowsTheAcknowledgement()
        Dim html As String = Page("Print.aspx", "")
        Assert.Contains("ACKNOWLEDGEMENT", html)
        Assert.Contains("Received From the   Fennoren Mart", html)
        Assert.DoesNotContain("SUPPORTING VOUCHER", html)
        AssertInvoiceRows(1, html)
    End Sub

    <Theory>
    <InlineData("ShowPaymentPrint4Quamemex.aspx", Nothing, 2)>
    <InlineData("ShowPaymentPrint4Quamemex.aspx", "", 2)>
    <InlineData("Print.aspx", Nothing, 1)>
    <InlineData("Print.aspx", "", 1)>
    Public Sub PagesNameAStoreWithoutBrandNameByItsStoreNameAndSetup(ByVal pageName As String, ByVal brandName As String, ByVal headers As Integer)
        Payment.Store("StoreBrandName") = brandName
        Payment.Save()
        Dim html As String = Page(pageName, "")
        Assert.Equal(headers, Regex.Matches(html, "<div>Fennoren Store<br/>").Count)
        Assert.Contains("Received From the   Fennoren Cooperative", html)
    End Sub

    <Theory>
    <InlineData("ShowQuamemexPaymentPrint.aspx", "Index was outside the bounds of the array. ErrChk :   2 ErrChk : 4")>
    <InlineData("ShowPaymentPrint4Quamemex.aspx", "Index was outside the bounds of the array. ErrChk :   2")>
    <InlineData("Print.aspx", "Index was outside the bounds of the array. ErrChk :   2")>
    Public Sub PagesShowAModeWithoutSeparatorAsAMessageAndNoReport(ByVal pageName As String, ByVal message As String)
        Dim html As String = Page(pageName, "Quamemex", "SP")
        Assert.Contains("<div id=""lblResult"">" & message & "</div>", html)
        Assert.DoesNotContain("rptViewer", html)
    End Sub

End Class
