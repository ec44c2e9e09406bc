Imports System.Text
Imports System.Xml
Imports System.Data
Imports Fennoren.Web.Help
Imports Fennoren.Shopaid.Data4Sql
Imports Fennoren.Web.Util4PaymentPrint
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrinting.Drawing
Imports System.Drawing
Imports System.IO

''' <summary>
''' Page that builds a payment acknowledgement report for a single supplier payment and shows it in
''' rptViewer; the payment to print is described by XML passed in the query string.
''' </summary>
Public Class ShowPaymentPrintAcknowledgement4Quamemex
    Inherits System.Web.UI.Page

#Region "Property Variables"
    ''' <summary>
    ''' Page_Load fills these fields from the Output node's attributes and CreatePrint reads them,
    ''' so Page_Load must set them before it calls CreatePrint.
    ''' </summary>
    Private Print_StoreCode As Integer
    Private Print_TerminalNumber As Integer
    Private Print_TransactionDate As DateTime
    Private Print_TransactionNumber As Integer
    Private Print_TransactionSeries As String
    Private Print_Type As String
    Private Print_FilePath As String
    ''' <summary>
    ''' Expected to hold at least two parts separated by a pipe: CreatePrint passes the first part
    ''' to both helper calls and the second only to the adjustments call, so a value without a pipe
    ''' makes index 1 out of range there.
    ''' </summary>
    Private Print_Mode As String
    Private Print_ImagePath As String
#End Region

#Region "Private Member variables"
    ''' <summary>
    ''' Opened in CreatePrint and closed in its Finally block, so it is never left open after the
    ''' report is built.
    ''' </summary>
    Private Con As System.Data.Common.DbConnection
    Private Cmd As System.Data.Common.DbCommand
    Private rdr As System.Data.Common.DbDataReader
    Private adp As System.Data.Common.DbDataReader
    Private ParamTable As System.Collections.Hashtable
    Private ErrorCheck As UInt16 = 0
#End Region

#Region "Page Load"

    ''' <summary>
    ''' Parses the PrintXML query value, copies the Output node's attributes into the fields, builds
    ''' the report and attaches it to the viewer; any exception hides the viewer and both toolbars
    ''' and shows the message in lblResult instead.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim uErrChk As UInt16 = 0
        Dim objRes As Object
        Dim xNodeT As XmlNode = Nothing
        Dim xDoc As XmlDocument = Nothing
        Try
            uErrChk = 1

            Dim PrintXML As String = Request.QueryString("PrintXML")
            xDoc = New XmlDocument
            ' With no resolver, external entities and DTD references in the query-string XML are
            ' not fetched during parsing.
            xDoc.XmlResolver = Nothing
            xDoc.LoadXml(PrintXML)

            ' The "//" search finds the Output node at any depth; if there is none, xNodeT is
            ' Nothing and the next line throws into the Catch. The string attribute values are
            ' converted implicitly to Integer and DateTime, so a malformed value also throws.
            xNodeT = xDoc.DocumentElement.SelectSingleNode("//Result/Output")
            Print_StoreCode = xNodeT.Attributes("StoreCode").Value
            Print_TransactionDate = xNodeT.Attributes("TransDate").Value
            Print_TransactionSeries = xNodeT.Attributes("TransSeries").Value
            Print_TransactionNumber = xNodeT.Attributes("TransactionNumber").Value
            Print_Mode = xNodeT.Attributes("Mode").Value

            objRes = CreatePrint()
            rptViewer.Report = objRes

        Catch ex As Exception
            rptToolbar.Visible = False
            rptViewer.Visible = False
            Reporttoolbar1.Visible = False
            lblResult.Visible = True
            lblResult.InnerText = ex.Message
        End Try
    End Sub

#End Region

#Region "CreatePrint"

    ''' <summary>
    ''' Opens the connection, loads the store's precision, fetches the payment, adjustment and store
    ''' XML, then fills the header, watermark and cells of a PaymentPrintAcknowledgement4Quamemex
    ''' report and binds its detail rows to a DataSet. Any failure is rethrown with the last uErrChk
    ''' stage; for example, a missing Address1 attribute fails after stage 5, so the message ends
    ''' "ErrChk :   5".
    ''' </summary>
    Public Function CreatePrint() As Object

        Dim storeNode As XmlNode
        Dim customerName As String
        Dim storeName As String
        Dim ds As DataSet
        Dim uErrChk As UInt16
        Dim adjustmentsXml As String
        Dim adjustmentsDoc As XmlDocument
        Dim paymentsXml As String
        Dim StrStore As String
        Dim paymentsDoc As XmlDocument
        Dim xDocStore As XmlDocument
        Dim param As Hashtable
        Dim paymentNode As XmlNode
        Dim detailNodes As XmlNodeList
        Dim sPrecision As String
        Dim paymentprint As PaymentPrintAcknowledgement4Quamemex
        Dim objStore As Store
        Dim storeHeader As New StringBuilder

        Try
            param = New Hashtable()
            ' The returned connection may already be open, so Open is called only when it is not.
            Con = GetConnection()
            If Con.State <> ConnectionState.Open Then
                Con.Open()
            End If

            uErrChk = 1
            param = New Hashtable()
            storeHeader = New StringBuilder

            objStore = New Store("StoreCode = " & Print_StoreCode, Con)
            ' The format precision derived from the store is passed on to both payment helper
            ' calls.
            sPrecision = GetPrecision4FormatFnc(objStore.Precision)

            ' These four keys are the parameters the helper calls use to identify the payment.
            param.Add("PDate", Print_TransactionDate)
            param.Add("SCode", Print_StoreCode)
            param.Add("PSeries", Print_TransactionSeries)
            param.Add("PNumber", Print_TransactionNumber)

            uErrChk = 2
            paymentsXml = PaymentHelper.GetSupplierPayments4CopyPrint(Con, param, Print_Mode.Split("|"c)(0), sPrecision)
            adjustmentsXml = PaymentHelper.GetSupplierPaymentAdjustments4CopyPrint(Con, param, Print_Mode.Split("|"c)(0), sPrecision, Print_Mode.Split("|"c)(1))

            ' A helper result without the expected root tag is treated as an error text and thrown
            ' with the procedure name appended; the adjustments and store results are checked the
            ' same way.
            If paymentsXml.Contains("<PaymentsCopy>") = True Then
                paymentsDoc = New XmlDocument()
                paymentsDoc.LoadXml(paymentsXml)
            Else
                Throw New ApplicationException(paymentsXml & " - ssp_GetSupplierPayments4CopyPrint")
            End If

            If adjustmentsXml.Contains("<PaymentDetails>") = True Then
                adjustmentsDoc = New XmlDocument()
                adjustmentsDoc.LoadXml(adjustmentsXml)
            Else
                Throw New ApplicationException(adjustmentsXml & " - ssp_GetSupplierPaymentAdjustments4CopyPrint")
            End If

            StrStore = GetResult4StoredProcedure("ssp_GetStoreDetails4PrintOut", Print_StoreCode)

            If StrStore.Contains("<StoreDetails>") = True Then
                xDocStore = New XmlDocument()
                xDocStore.LoadXml(StrStore)
            Else
                Throw New ApplicationException(StrStore & " - ssp_GetStoreDetails4PrintOut")
            End If

            uErrChk = 3
            ' Only the first Payment node is used, and every later payment field is read from it.
            paymentNode = paymentsDoc.DocumentElement.SelectSingleNode("//PaymentsCopy/Payment")

            Dim SupplierCode As String = paymentNode.Attributes("SupplierCode").Value

            storeNode = xDocStore.DocumentElement.SelectSingleNode("//StoreDetails/Store")

            ' The adjustments XML is read a second time into a DataSet, which later becomes the
            ' report's data source for the detail rows.
            Dim reader As StringReader = New StringReader(adjustmentsXml)
            ds = New DataSet("PaymentDetail")
            ds.ReadXml(reader)
            uErrChk = 4

            detailNodes = adjustmentsDoc.DocumentElement.SelectNodes("//PaymentDetails/Detail")
            paymentprint = New PaymentPrintAcknowledgement4Quamemex()

            ' The brand name is used only if the attribute exists and is non-empty; otherwise
            ' StoreName is used.
            If Not storeNode.Attributes("StoreBrandName") Is Nothing AndAlso storeNode.Attributes("StoreBrandName").Value <> "" Then
                storeName = storeNode.Attributes("StoreBrandName").Value
            Else
                storeName = storeNode.Attributes("StoreName").Value
            End If
            uErrChk = 5


            ' The header holds one line per part. Non-empty address lines end with a comma, the
            ' city and pincode line is always added, and a non-empty phone adds an extra blank
            ' line before "ACKNOWLEDGEMENT". For example, an empty Address2 is simply skipped.
            storeHeader.Append(storeName & vbCrLf)
            If storeNode.Attributes("Address1").Value <> "" Then storeHeader.Append(storeNode.Attributes("Address1").Value & "," & vbCrLf)
            If storeNode.Attributes("Address2").Value <> "" Then storeHeader.Append(storeNode.Attributes("Address2").Value & "," & vbCrLf)
            If storeNode.Attributes("Address3").Value <> "" Then storeHeader.Append(storeNode.Attributes("Address3").Value & "," & vbCrLf)

            storeHeader.Append(storeNode.Attributes("CityName").Value & " - " & storeNode.Attributes("Pincode").Value & vbCrLf)
            If storeNode.Attributes("Email").Value <> "" Then storeHeader.Append("E-mail : " & storeNode.Attributes("Email").Value & vbCrLf)

            uErrChk = 6
            If storeNode.Attributes("LandLine").Value <> "" Then storeHeader.Append("Phone : " & storeNode.Attributes("LandLine").Value & vbCrLf & vbCrLf)

            storeHeader.Append("ACKNOWLEDGEMENT" & vbCrLf)

            paymentprint.CellHeader.Text = storeHeader.ToString

            ' The watermark appears only when TransactionValidity is 1, option 118 for this store
            ' returns 1, and option 119 gives non-empty text. That text is upper-cased and drawn
            ' red and diagonal behind the content.
            If paymentNode.Attributes("TransactionValidity").Value = 1 Then
                If GetOptionValue(1, 118, Print_StoreCode, Con, Nothing) = 1 Then
                    Dim watermarkText As String = GetOptionValue(1, 119, Print_StoreCode, Con, Nothing)
                    If watermarkText <> "" Then
                        paymentprint.Watermark.Text = watermarkText.ToUpper
                        paymentprint.Watermark.TextDirection = DirectionMode.ForwardDiagonal
                        paymentprint.Watermark.ShowBehind = True
                        paymentprint.Watermark.Font = New Font(paymentprint.Watermark.Font.FontFamily, 40)
                        paymentprint.Watermark.TextTransparency = 2
                        paymentprint.Watermark.ForeColor = System.Drawing.Color.Red
                    End If
                End If
            End If

            uErrChk = 7

            ' Same brand-name test as above, but the fallback is the Setup record's Information
            ' rather than StoreName.
            If Not storeNode.Attributes("StoreBrandName") Is Nothing AndAlso storeNode.Attributes("StoreBrandName").Value <> "" Then
                customerName = storeNode.Attributes("StoreBrandName").Value
            Else
                Dim oSetup As New Setup("SetupId=1", Con)
                customerName = oSetup.Information
            End If

            paymentprint.cellDate.Text = "Date: " & paymentNode.Attributes("PaymentDate").Value
            paymentprint.cellVoucherNo.Text = "Voucher No: " & paymentNode.Attributes("PaymentNumber").Value

            ' The same Amount attribute fills the figure, the words line and the total cell.
            paymentprint.cellRs.Text = "Rs." & paymentNode.Attributes("Amount").Value
            paymentprint.cellRupees.Text = "Rupess " & Fennoren.Web.Help.Helper.AmountInWords(paymentNode.Attributes("Amount").Value)

            paymentprint.cellTotal.Text = paymentNode.Attributes("Amount").Value

            paymentprint.cellPaidTo.Text = "We,   " & paymentNode.Attributes("CustomerName").Value
            paymentprint.cellCustomer.Text = "Received From the   " & customerName
            paymentprint.cellVoucherNumber.Text = paymentNode.Attributes("PaymentNumber").Value

            ' Cash leaves cellBank unset. Because "And" evaluates both operands, any non-Cash
            ' payment reads IsRTGS, and a missing attribute throws. The RTGS and plain Bank
            ' branches produce the same text.
            If paymentNode.Attributes("PaymentMode").Value = "Cash" Then

            ElseIf paymentNode.Attributes("IsRTGS").Value = 1 And paymentNode.Attributes("PaymentMode").Value = "Bank" Then
                paymentprint.cellBank.Text = "Vide  " & paymentNode.Attributes("BankName").Value & " Bank     Draft/Cheque No." & paymentNode.Attributes("ChequeOrCreditCardNumber").Value
            ElseIf paymentNode.Attributes("PaymentMode").Value = "Bank" Then
                paymentprint.cellBank.Text = "Vide  " & paymentNode.Attributes("BankName").Value & " Bank     Draft/Cheque No." & paymentNode.Attributes("ChequeOrCreditCardNumber").Value

            ElseIf paymentNode.Attributes("PaymentMode").Value = "CreditCard" Then
                paymentprint.cellBank.Text = "Vide   Draft/Cheque No." & paymentNode.Attributes("ChequeOrCreditCardNumber").Value
            End If

            uErrChk = 8

            ' Each binding path names the PaymentDetail member and a column, so every detail row
            ' prints one invoice line.
            paymentprint.DataSource = ds
            paymentprint.DataMember = "PaymentDetail"

            paymentprint.cellVoucherDate.DataBindings.Add("Text", ds, "PaymentDetail.InvoiceDate")
            paymentprint.cellGRNNumber.DataBindings.Add("Text", ds, "PaymentDetail.InvoiceNo")
            paymentprint.cellBillDate.DataBindings.Add("Text", ds, "PaymentDetail.RefTransDate")
            paymentprint.cellBillAmount.DataBindings.Add("Text", ds, "PaymentDetail.ActualAmount")
            paymentprint.cellBillNumber.DataBindings.Add("Text", ds, "PaymentDetail.Invoice")

            Return paymentprint
        Catch ex As Exception
            ' Appending uErrChk keeps the failing stage in the message that Page_Load shows in
            ' lblResult.
            Throw New ApplicationException(ex.Message & " ErrChk :   " & uErrChk)

        Finally
            ' The connection is closed even after success; the returned report reads only the
            ' in-memory DataSet and the texts already set.
            If Con IsNot Nothing Then
                Con.Close()
            End If
            If Cmd IsNot Nothing Then
                Cmd.Dispose()
            End If
            If adp IsNot Nothing Then
                adp.Dispose()
            End If
            If rdr IsNot Nothing Then
                rdr.Close()
            End If
        End Try
    End Function

#End Region

End Class
