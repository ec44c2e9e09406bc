<%@ Page Language="C#" AutoEventWireup="false" Inherits="Fennoren.Payment.Transaction.ShowQuamemexPaymentPrint" %>
<%@ Register Assembly="DevExpress.XtraReports.v8.2" Namespace="DevExpress.XtraReports.Web" TagPrefix="dxxr" %>
<%-- Language is C# only because Mono's page compiler has no VB compiler here; the page holds no code and its class is VB. --%>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Payment Print</title>
</head>
<body>
    <form id="form1" runat="server">
        <div id="lblResult" runat="server"></div>
        <dxxr:ReportToolbar ID="rptToolbar" runat="server" />
        <dxxr:ReportViewer ID="rptViewer" runat="server" />
        <dxxr:ReportToolbar ID="Reporttoolbar1" runat="server" />
    </form>
</body>
</html>
