Imports System.Web
Imports System.Web.UI
Imports System.Xml
Imports Fennoren.Shopaid.Interfaces

Partial Public Class ShowQuamemexPaymentPrint
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Reads the "PrintXML" query-string value and asks PaymentFormatFactory for a print format
    ''' object named by the PrintFormat attribute. It fills that object from attributes of the
    ''' Result/Output element and shows the report it builds. On any exception the viewer and both
    ''' toolbars are hidden and the message is written to lblResult.
    ''' </summary>
    Protected Sub Page_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        ' ErrChk records the last stage reached (1 parsing, 2 format lookup, 3 copying attributes,
        ' 4 building the report), so the error text shows where it failed; a TransDate that is not
        ' a date gives "<message> ErrChk : 3".
        Dim ErrChk As Short
        Dim printXml As String
        Dim Xmldoc As XmlDocument
        Dim RetNode As XmlNode

        Dim printFormat As IPaymentPrint


        RetNode = Nothing
        Xmldoc = Nothing
        printXml = Nothing
        ErrChk = 0
        Try

            ErrChk = 1
            printXml = Request.QueryString("PrintXML")
            Xmldoc = New XmlDocument
            ' With no resolver, loading the query-string text does not fetch any external resource
            ' the XML refers to.
            Xmldoc.XmlResolver = Nothing
            Xmldoc.LoadXml(printXml)

            ' The XPath searches the whole document; if no Result/Output element exists RetNode is
            ' Nothing, and the attribute read after ErrChk = 2 throws and is reported with stage
            ' 2.
            RetNode = Xmldoc.DocumentElement.SelectSingleNode("//Result/Output")

            ErrChk = 2
            printFormat = PaymentFormatFactory.PlugFormat(RetNode.Attributes("PrintFormat").Value)
            With printFormat
                ErrChk = 3
                ' A missing attribute makes Attributes(...) return Nothing so .Value throws, and
                ' text that cannot convert makes CType throw; either way the error is reported
                ' with stage 3.
                .StoreCode = CType(RetNode.Attributes("StoreCode").Value, Integer)
                .TerminalNumber = CType(RetNode.Attributes("TerminalNumber").Value, Integer)
                .TransactionDate = CType(RetNode.Attributes("TransDate").Value, Date)
                .TransactionNumber = CType(RetNode.Attributes("TransactionNumber").Value, Integer)
                .TransactionSeries = RetNode.Attributes("TransSeries").Value

                ' The folder is shopaid\bills path plus the parent folder name plus the raw
                ' StoreCode attribute text rather than the converted integer, turned into a
                ' physical path by Server.MapPath.
                .FilePath = Server.MapPath("shopaid\billpages\bills\" & Fennoren.Web.Help.Helper.GetParentFolderName & "\" & RetNode.Attributes("StoreCode").Value)
                .Mode = RetNode.Attributes("Mode").Value
                .Type = RetNode.Attributes("Type").Value

                ErrChk = 4
                ' CreatePrint returns an object that must be an XtraReport; any other type fails
                ' the cast and is reported with stage 4.
                rptViewer.Report = CType(.CreatePrint(), DevExpress.XtraReports.UI.XtraReport)
            End With
        Catch ex As Exception
            rptViewer.Visible = False
            rptToolbar.Visible = False
            Reporttoolbar1.Visible = False
            lblResult.InnerText = ex.Message + " ErrChk : " & ErrChk
        End Try


    End Sub

End Class


''' <summary>
''' Builds the supporting voucher itself instead of going through the factory. Page_Load copies
''' request values into the Print_ fields, and CreatePrint then reads them, so that order is
''' required.
''' </summary>
Public Class ShowPaymentPrint4Quamemex
    Inherits System.Web.UI.Page

    Protected WithEvents Head1 As System.Web.UI.HtmlControls.HtmlHead
    Protected WithEvents form1 As System.Web.UI.HtmlControls.HtmlForm
    Protected WithEvents lblResult As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents rptToolbar As DevExpress.XtraReports.Web.ReportToolbar
    Protected WithEvents rptViewer As DevExpress.XtraReports.Web.ReportViewer
    Protected WithEvents Reporttoolbar1 As DevExpress.XtraReports.Web.ReportToolbar

    ''' <summary>
    ''' These fields carry the request values from Page_Load into CreatePrint.
    ''' </summary>
    Private Print_StoreCode As Integer
    Private Print_TerminalNumber As Integer
    Private Print_TransactionDate As Date
    Private Print_TransactionNumber As Integer
    Private Print_TransactionSeries As String
    Private Print_Type As String
    Private Print_FilePath As String
    Private Print_Mode As String
    Private Print_ImagePath As String

    ''' <summary>
    ''' Con is opened by CreatePrint and closed in its Finally block; Cmd, adp and rdr are disposed
    ''' or closed there only when they are not Nothing.
    ''' </summary>
    Private Con As System.Data.Common.DbConnection
    Private Cmd As System.Data.Common.DbCommand
    Private rdr As System.Data.Common.DbDataReader
    Private adp As System.Data.Common.DbDataReader
    Private ParamTable As Hashtable


    Private ErrorCheck As UInt16 = 0


    ''' <summary>
    ''' Parses the same Result/Output element as the other page, stores five attributes, calls
    ''' CreatePrint and shows its report. The Catch shows only ex.Message, which already carries
    ''' CreatePrint's own ErrChk stage when the failure happened there.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim ErrChk As UInt16 = 0
        Dim reportObject As Object
        Dim Xmldoc As XmlDocument = Nothing
        Dim RetNode As XmlNode = Nothing


        Try
            ErrChk = 1
            Dim printXml As String = Request.QueryString("PrintXML")
            Xmldoc = New XmlDocument
            Xmldoc.XmlResolver = Nothing
            Xmldoc.LoadXml(printXml)
            RetNode = Xmldoc.DocumentElement.SelectSingleNode("//Result/Output")
            Print_StoreCode = CType(RetNode.Attributes("StoreCode").Value, Integer)
            Print_TransactionDate = CType(RetNode.Attributes("TransDate").Value, Date)
            Print_TransactionSeries = RetNode.Attributes("TransSeries").Value
            Print_TransactionNumber = CType(RetNode.Attributes("TransactionNumber").Value, Integer)
            ' Print_Mode must hold at least two "|"-separated parts, because CreatePrint uses
            ' parts 0 and 1; "X|Y" gives "X" and "Y", while text without "|" makes the index 1
            ' access throw.
            Print_Mode = RetNode.Attributes("Mode").Value
            reportObject = CreatePrint()

            rptViewer.Report = CType(reportObject, DevExpress.XtraReports.UI.XtraReport)
        Catch ex As Exception
            rptToolbar.Visible = False
            rptViewer.Visible = False
            Reporttoolbar1.Visible = False
            lblResult.Visible = True
            lblResult.InnerText = ex.Message

        End Try


    End Sub
    ''' <summary>
    ''' Opens the shared connection and looks up the store's precision. It fetches payment,
    ''' adjustment and store-detail XML, then fills a PaymentPrint4Quamemex report with header,
    ''' optional watermark, payment fields, bound detail rows and an acknowledgement subreport. Any
    ''' error is rethrown with the stage number.
    ''' </summary>
    Public Function CreatePrint()
        Dim ErrChk As UInt16
        Dim storeXML As String
        Dim paymentsXml As String = ""
        Dim adjustmentsXml As String
        Dim paymentsDoc, adjustmentsDoc As XmlDocument
        Dim DS1 As DataSet
        Dim paymentNode As XmlNode
        Dim detailNodes As XmlNodeList
        Dim RepObj As PaymentPrint4Quamemex
        Dim StoreBo As Fennoren.Shopaid.Data4Sql.Store
        Dim RetPrecisionStr, sSupplierCodeInAS400, sWaterMark As String
        Dim strStoreBrandName As String
        Dim Output4Acc As Acknowledgement4Quamemex
        Dim sr As System.IO.StringReader
        Dim sb4Store As System.Text.StringBuilder
        Dim storeNode As XmlNode
        Dim ParamTable As Hashtable


        Dim storeDoc As New XmlDocument
        sb4Store = New System.Text.StringBuilder
        Output4Acc = New Acknowledgement4Quamemex

        Try


            ParamTable = New Hashtable

            Con = Fennoren.Web.Help.Helper.GetConnection()
            ' Opens only when needed, so a connection that GetConnection returns already open is
            ' used as is.
            If Con.State <> ConnectionState.Open Then
                Con.Open()
            End If

            ErrChk = 1
            ParamTable = New Hashtable
            sb4Store = New System.Text.StringBuilder
            ' The store record is selected by a filter built from the store code; its Precision
            ' becomes the format string passed to both payment helpers.
            StoreBo = New Fennoren.Shopaid.Data4Sql.Store("StoreCode = " & Print_StoreCode, Con)
            RetPrecisionStr = Fennoren.Web.Help.Helper.GetPrecision4FormatFnc(StoreBo.Precision)
            ' These four keys are the parameter names both payment helpers receive.
            ParamTable.Add("PDate", Print_TransactionDate)
            ParamTable.Add("SCode", Print_StoreCode)
            ParamTable.Add("PSeries", Print_TransactionSeries)
            ParamTable.Add("PNumber", Print_TransactionNumber)
            ErrChk = 2

            ' Both helpers get the first part of Print_Mode; the adjustments helper also gets the
            ' second part.
            paymentsXml = Fennoren.Web.Util4PaymentPrint.PaymentHelper.GetSupplierPayments4CopyPrint(Con, ParamTable, Print_Mode.Split("|"c)(0), RetPrecisionStr)
            adjustmentsXml = Fennoren.Web.Util4PaymentPrint.PaymentHelper.GetSupplierPaymentAdjustments4CopyPrint(Con, ParamTable, Print_Mode.Split("|"c)(0), RetPrecisionStr, Print_Mode.Split("|"c)(1))

            ' A helper result counts as valid only if it contains the expected root tag; otherwise
            ' the returned text itself is thrown with the procedure name appended, so the helper's
            ' own message reaches the page.
            If paymentsXml.Contains("<PaymentsCopy>") Then
                paymentsDoc = New XmlDocument
                paymentsDoc.LoadXml(paymentsXml)
            Else : Throw New ApplicationException(paymentsXml & " - ssp_GetSupplierPayments4CopyPrint")
            End If
            If adjustmentsXml.Contains("<PaymentDetails>") Then
                adjustmentsDoc = New XmlDocument
                adjustmentsDoc.LoadXml(adjustmentsXml)
            Else : Throw New ApplicationException(adjustmentsXml & " - ssp_GetSupplierPaymentAdjustments4CopyPrint")
            End If

            ' Store details come through a helper that takes the procedure name and the store code
            ' as text, not the open connection.
            storeXML = Fennoren.Web.Help.Helper.GetResult4StoredProcedure("ssp_GetStoreDetails4PrintOut", CStr(Print_StoreCode))
            If storeXML.Contains("<StoreDetails>") Then

                storeDoc = New XmlDocument
                storeDoc.LoadXml(storeXML)
            Else : Throw New ApplicationException(storeXML & " - ssp_GetStoreDetails4PrintOut")
            End If

            ErrChk = 3

            ' Only the first Payment element is used for all payment fields below.
            paymentNode = paymentsDoc.DocumentElement.SelectSingleNode("//PaymentsCopy/Payment")
            sSupplierCodeInAS400 = paymentNode.Attributes("SupplierCode").Value

            storeNode = storeDoc.DocumentElement.SelectSingleNode("//StoreDetails/Store")
            ' For Detail Entry XML

            sr = New System.IO.StringReader(adjustmentsXml)
            ' The same adjustments XML feeds both DS1, which becomes the report's data source at
            ' stage 8, and adjustmentsDoc.
            DS1 = New DataSet("PaymentDetail")
            DS1.ReadXml(sr)
            ErrChk = 4
            detailNodes = adjustmentsDoc.DocumentElement.SelectNodes("//PaymentDetails/Detail")

            RepObj = New PaymentPrint4Quamemex

            ' Prefers a non-empty StoreBrandName and falls back to StoreName when the attribute is
            ' missing or empty.
            If Not (storeNode.Attributes("StoreBrandName") Is Nothing) AndAlso storeNode.Attributes("StoreBrandName").Value <> "" Then
                strStoreBrandName = storeNode.Attributes("StoreBrandName").Value
            Else : strStoreBrandName = storeNode.Attributes("StoreName").Value
            End If

            ErrChk = 5
            ' The header lists the name, then each non-empty address line ending in a comma, "City
            ' - Pincode", optional e-mail, optional phone plus a blank line, then "SUPPORTING
            ' VOUCHER". An empty Address2 is skipped, but CityName and Pincode are read
            ' unconditionally and throw if absent.
            sb4Store.Append(strStoreBrandName & vbCrLf)

            If storeNode.Attributes("Address1").Value <> "" Then
                sb4Store.Append(storeNode.Attributes("Address1").Value & "," & vbCrLf)
            End If
            If storeNode.Attributes("Address2").Value <> "" Then
                sb4Store.Append(storeNode.Attributes("Address2").Value & "," & vbCrLf)
            End If
            If storeNode.Attributes("Address3").Value <> "" Then
                sb4Store.Append(storeNode.Attributes("Address3").Value & "," & vbCrLf)
            End If
            sb4Store.Append(storeNode.Attributes("CityName").Value + " - " + storeNode.Attributes("Pincode").Value & vbCrLf)
            If storeNode.Attributes("Email").Value <> "" Then
                sb4Store.Append("E-mail : " & storeNode.Attributes("Email").Value & vbCrLf)
            End If
            ErrChk = 6
            If storeNode.Attributes("LandLine").Value <> "" Then
                sb4Store.Append("Phone : " & storeNode.Attributes("LandLine").Value & vbCrLf & vbCrLf)
            End If
            sb4Store.Append("SUPPORTING VOUCHER" & vbCrLf)
            RepObj.CellHeader.Text = sb4Store.ToString
            ' A watermark is added only when TransactionValidity is 1 and store option 118 equals
            ' 1; its text comes from option 119, is upper-cased and drawn red, diagonal, 40 point
            ' and behind the content, and empty text adds none.
            If (CDbl(paymentNode.Attributes("TransactionValidity").Value) = 1) Then
                If Fennoren.Web.Help.Helper.GetOptionValue(1, 118, Print_StoreCode, Con, Nothing) = 1 Then
                    sWaterMark = CType(Fennoren.Web.Help.Helper.GetOptionValue(1, 119, Print_StoreCode, Con, Nothing), String)
                    If sWaterMark <> "" Then
                        RepObj.Watermark.Text = sWaterMark.ToUpper()
                        RepObj.Watermark.TextDirection = DevExpress.XtraPrinting.Drawing.DirectionMode.ForwardDiagonal
                        RepObj.Watermark.ShowBehind = True
                        RepObj.Watermark.Font = New System.Drawing.Font(RepObj.Watermark.Font.FontFamily, 40)
                        RepObj.Watermark.TextTransparency = 2
                        RepObj.Watermark.ForeColor = System.Drawing.Color.Red
                    End If
                End If

            End If

            ErrChk = 7
            ' Same brand-name test as above, but the fallback is the Information of the Setup
            ' record with SetupId=1.
            If Not (storeNode.Attributes("StoreBrandName") Is Nothing) AndAlso storeNode.Attributes("StoreBrandName").Value <> "" Then
                strStoreBrandName = storeNode.Attributes("StoreBrandName").Value
            Else
                Dim SetupBo As New Fennoren.Shopaid.Data4Sql.Setup("SetupId=1", Con)
                strStoreBrandName = SetupBo.Information
            End If

            ' The Amount text goes unchanged into four cells and into AmountInWords for the
            ' spelled-out line.
            RepObj.cellDate.Text = "Date: " + paymentNode.Attributes("PaymentDate").Value
            RepObj.cellVoucherNo.Text = "Voucher No: " + paymentNode.Attributes("PaymentNumber").Value
            RepObj.cellRs.Text = "Rs." + paymentNode.Attributes("Amount").Value
            RepObj.cellRupees.Text = "Rupess " + Fennoren.Web.Help.Helper.AmountInWords(paymentNode.Attributes("Amount").Value)
            RepObj.cellTotal.Text = paymentNode.Attributes("Amount").Value
            RepObj.cellTotalAmount.Text = "Passed for Rs.    " + paymentNode.Attributes("Amount").Value
            RepObj.cellPaidTo.Text = "Paid To: " + paymentNode.Attributes("CustomerName").Value
            RepObj.cellVoucherNumber.Text = paymentNode.Attributes("PaymentNumber").Value

            'payment mode and bank 
            If paymentNode.Attributes("PaymentMode").Value = "Cash" Then
            Else
                ' "And" evaluates both sides, so IsRTGS is converted for every non-cash mode and
                ' throws if missing. Bank with IsRTGS 1 and plain Bank give the same text,
                ' CreditCard omits the bank name, and any other mode leaves cellBank as it is.
                If CDbl(paymentNode.Attributes("IsRTGS").Value) = 1 And paymentNode.Attributes("PaymentMode").Value = "Bank" Then
                    RepObj.cellBank.Text = "Vide  " + paymentNode.Attributes("BankName").Value + " Bank     " + "Draft/Cheque No." + paymentNode.Attributes("ChequeOrCreditCardNumber").Value
                Else
                    If paymentNode.Attributes("PaymentMode").Value = "Bank" Then
                        RepObj.cellBank.Text = "Vide  " + paymentNode.Attributes("BankName").Value + " Bank     " + "Draft/Cheque No." + paymentNode.Attributes("ChequeOrCreditCardNumber").Value
                    Else
                        If paymentNode.Attributes("PaymentMode").Value = "CreditCard" Then
                            RepObj.cellBank.Text = "Vide   " + "Draft/Cheque No." + paymentNode.Attributes("ChequeOrCreditCardNumber").Value
                        End If
                    End If
                End If
            End If

            ErrChk = 8
            ' The detail cells are bound to DS1 columns, so each detail row repeats with its
            ' invoice and bill values.
            RepObj.DataSource = DS1
            RepObj.DataMember = "PaymentDetail"

            RepObj.cellVoucherDate.DataBindings.Add("Text", DS1, "PaymentDetail.InvoiceDate")
            RepObj.cellGRNNumber.DataBindings.Add("Text", DS1, "PaymentDetail.InvoiceNo")
            RepObj.cellBillDate.DataBindings.Add("Text", DS1, "PaymentDetail.RefTransDate")
            RepObj.cellBillAmount.DataBindings.Add("Text", DS1, "PaymentDetail.ActualAmount")
            RepObj.cellBillNumber.DataBindings.Add("Text", DS1, "PaymentDetail.Invoice")

            ' The acknowledgement report gets the same transaction keys and Mode, and its report
            ' becomes the accounting subreport.
            Output4Acc.TransactionDate = Print_TransactionDate
            Output4Acc.TransactionNumber = Print_TransactionNumber
            Output4Acc.TransactionSeries = Print_TransactionSeries
            Output4Acc.StoreCode = Print_StoreCode
            Output4Acc.Mode = Print_Mode
            RepObj.SubrptAcc.ReportSource = CType(Output4Acc.CreatePrint, DevExpress.XtraReports.UI.XtraReport)
            ' The report name is series followed by number, so series "S" and number 12 give
            ' "S12".
            RepObj.Name = Print_TransactionSeries & Print_TransactionNumber
            Return RepObj
        Catch ex As Exception
            ' Wrapping keeps only the message text and appends the stage, for example "<message>
            ' ErrChk :   5" when a store attribute read fails.
            Throw New ApplicationException(ex.Message & " ErrChk :   " & ErrChk)
        Finally
            ' Finally also runs after Return, so the connection is closed before Page_Load assigns
            ' the report; the acknowledgement subreport has already been built by then and DS1
            ' already holds its rows.
            If Not Con Is Nothing Then
                Con.Close()
            End If
            If Not Cmd Is Nothing Then
                Cmd.Dispose()
            End If
            If Not adp Is Nothing Then
                adp.Dispose()
            End If
            If Not rdr Is Nothing Then
                rdr.Close()
            End If

        End Try
    End Function


End Class
