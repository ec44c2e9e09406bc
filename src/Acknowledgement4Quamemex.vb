' Builds a printable supplier-payment acknowledgement report from database results and implements
' IPaymentPrint. Callers set the store, date, series, number and mode properties, then call
' CreatePrint. CreatePrint opens a connection, fetches payment, adjustment and store-details XML,
' and checks each result for its expected root element. The first payment record and the store
' record fill the header, amount, voucher and bank cells, while the adjustment rows are loaded
' into a DataSet and bound to the detail cells. A checkpoint number is added to any error message,
' and the connection held in a field is closed on every exit.
Imports Fennoren.Web.Help
Imports Fennoren.Shopaid.Interfaces
Imports Fennoren.Shopaid
Imports Fennoren.Shopaid.Data4Sql
Imports Fennoren.Web.Util4PaymentPrint

Public Class Acknowledgement4Quamemex
    Implements IPaymentPrint
    ''' <summary>
    ''' These fields back the IPaymentPrint properties. CreatePrint reads StoreCode,
    ''' TransactionDate, TransactionSeries, TransactionNumber and Mode, so these must be set before
    ''' it is called.
    ''' </summary>
    Private Print_StoreCode As Int32
    Private Print_TerminalNumber As Int32
    Private Print_TransactionDate As Date
    Private Print_TransactionNumber As Int32
    Private Print_TransactionSeries As String
    Private Print_Type As String
    Private Print_FilePath As String
    Private Print_Mode As String
    Private Print_ImagePath As String
    ''' <summary>
    ''' Data Connection to the Database
    ''' </summary>
    Private Con As Data.Common.DbConnection
    ''' <summary>
    ''' Data Command
    ''' </summary>
    Private Cmd As Data.Common.DbCommand
    ''' <summary>
    ''' Data Reader
    ''' </summary>
    Private rdr As Data.Common.DbDataReader
    ''' <summary>
    ''' Closed in the Finally block of CreatePrint together with Cmd and rdr when they are not
    ''' Nothing. CreatePrint itself never assigns these three fields.
    ''' </summary>
    Private adp As Data.Common.DbDataReader
    ''' <summary>
    ''' Hash Table
    ''' </summary>
    Private ParamTable As Hashtable
    ''' <summary>
    ''' Error Check
    ''' </summary>
    Private ErrorCheck As UInt16 = 0

    ''' <summary>
    ''' Used as the store key for the Store lookup, the payment parameters, the store-details
    ''' procedure and the option lookups.
    ''' </summary>
    Public Property StoreCode() As Integer Implements Interfaces.IPaymentPrint.StoreCode
        Get
            Return Print_StoreCode
        End Get
        Set(ByVal value As Integer)
            Print_StoreCode = value
        End Set
    End Property


    Public Property TerminalNumber() As Integer Implements Interfaces.IPaymentPrint.TerminalNumber
        Get
            Return Print_TerminalNumber
        End Get
        Set(ByVal value As Integer)
            Print_TerminalNumber = value
        End Set
    End Property

    Public Property TransactionDate() As Date Implements Interfaces.IPaymentPrint.TransactionDate
        Get
            Return Print_TransactionDate
        End Get
        Set(ByVal value As Date)
            Print_TransactionDate = value
        End Set
    End Property

    Public Property TransactionNumber() As Integer Implements Interfaces.IPaymentPrint.TransactionNumber
        Get
            Return Print_TransactionNumber
        End Get
        Set(ByVal value As Integer)
            Print_TransactionNumber = value
        End Set
    End Property

    Public Property TransactionSeries() As String Implements Interfaces.IPaymentPrint.TransactionSeries
        Get
            Return Print_TransactionSeries
        End Get
        Set(ByVal value As String)
            Print_TransactionSeries = value
        End Set
    End Property

    Public Property Type() As String Implements Interfaces.IPaymentPrint.Type
        Get
            Return Print_Type
        End Get
        Set(ByVal value As String)
            Print_Type = value
        End Set
    End Property

    Public Property FilePath() As String Implements Interfaces.IPaymentPrint.FilePath
        Get
            Return Print_FilePath
        End Get
        Set(ByVal value As String)
            Print_FilePath = value
        End Set
    End Property

    ''' <summary>
    ''' CreatePrint splits this on "|" and uses both parts. A value such as "X|Y" passes "X" to both
    ''' payment helpers and "Y" as the extra adjustment argument. A value without "|" makes index 1
    ''' fail, which is reported with checkpoint 2.
    ''' </summary>
    Public Property Mode() As String Implements Interfaces.IPaymentPrint.Mode
        Get
            Return Print_Mode
        End Get
        Set(ByVal value As String)
            Print_Mode = value
        End Set
    End Property


    ''' <summary>
    ''' Returns the filled report object. Any failure is rethrown as an ApplicationException whose
    ''' message ends in " ErrChk :   " plus the last checkpoint reached. For example, a missing
    ''' Address1 attribute ends in "ErrChk :   5". A failure while getting or opening the connection
    ''' reports 0.
    ''' </summary>
    Public Function CreatePrint() As Object Implements Interfaces.IPaymentPrint.CreatePrint
        Dim errorInt As UInt16
        Try
            Dim xmlmainSP As System.Xml.XmlDocument
            Dim xmlstore As System.Xml.XmlDocument
            Dim xmlAdjustments As System.Xml.XmlDocument
            Dim ds As DataSet
            Dim strCustomerName As String
            Dim storeXml As String
            Dim adjustmentsXml As String
            Dim paymentsXml As String
            Dim strStoreName As String
            Dim StoreAdd As New System.Text.StringBuilder
            ' This local table hides the field of the same name, so the parameters go only into
            ' this local instance.
            Dim ParamTable As New Hashtable
            Con = GetConnection()
            If Con.State <> ConnectionState.Open Then
                Con.Open()
            End If
            errorInt = 1

            ParamTable = New Hashtable
            StoreAdd = New System.Text.StringBuilder
            ' The filter is built by concatenation, e.g. "StoreCode = 12". The store's Precision
            ' becomes a format string that is passed to both payment helpers.
            Dim store As New Shopaid.Data4Sql.Store("StoreCode = " & Print_StoreCode, Con)
            Dim ActualPrecision As String
            ActualPrecision = GetPrecision4FormatFnc(store.Precision)

            ' These four keys are the parameter set shared by the payments and adjustments
            ' helpers.
            ParamTable.Add("PDate", Print_TransactionDate)
            ParamTable.Add("SCode", Print_StoreCode)
            ParamTable.Add("PSeries", Print_TransactionSeries)
            ParamTable.Add("PNumber", Print_TransactionNumber)

            'Collect data from stored procedure ssp_GetSupplierPayments4CopyPrint
            errorInt = 2
            paymentsXml = PaymentHelper.GetSupplierPayments4CopyPrint(Con, ParamTable, Print_Mode.Split("|"c)(0), ActualPrecision)
            adjustmentsXml = PaymentHelper.GetSupplierPaymentAdjustments4CopyPrint(Con, ParamTable, Print_Mode.Split("|"c)(0), ActualPrecision, Print_Mode.Split("|"c)(1))
            ' A result without the expected root element is taken as an error text and thrown with
            ' the procedure name added. The catch then wraps it with checkpoint 2.
            If paymentsXml.Contains("<PaymentsCopy>") Then
                xmlmainSP = New System.Xml.XmlDocument
                xmlmainSP.LoadXml(paymentsXml)
            Else
                Throw New ApplicationException(paymentsXml & " - ssp_GetSupplierPayments4CopyPrint")
            End If

            If adjustmentsXml.Contains("<PaymentDetails>") Then
                xmlAdjustments = New System.Xml.XmlDocument
                xmlAdjustments.LoadXml(adjustmentsXml)
            Else
                Throw New ApplicationException(adjustmentsXml & " - ssp_GetSupplierPaymentAdjustments4CopyPrint")
            End If

            'Load the data into the XMLDocument

            storeXml = Helper.GetResult4StoredProcedure("ssp_GetStoreDetails4PrintOut", Print_StoreCode)
            ' The store-details result gets the same root-element check as the payment results.
            If storeXml.Contains("<StoreDetails>") Then
                xmlstore = New System.Xml.XmlDocument
                xmlstore.LoadXml(storeXml)
            Else
                Throw New ApplicationException(storeXml & " - ssp_GetStoreDetails4PrintOut")
            End If


            errorInt = 3
            ' Only the first Payment element is used. If there is none, paymentNode is Nothing and
            ' reading SupplierCode fails at checkpoint 3.
            Dim paymentNode As System.Xml.XmlNode = xmlmainSP.DocumentElement.SelectSingleNode("//PaymentsCopy/Payment")

            Dim supplierCd As String = paymentNode.Attributes.GetNamedItem("SupplierCode").Value
            Dim node As System.Xml.XmlNode = xmlstore.DocumentElement.SelectSingleNode("//StoreDetails/Store")
            Dim stringRead As New System.IO.StringReader(adjustmentsXml)
            ' The adjustments XML is read a second time into a DataSet, which the report binds to
            ' in the final step.
            ds = New DataSet("PaymentDetail")
            ds.ReadXml(stringRead)


            errorInt = 4
            Dim detailNodes As System.Xml.XmlNodeList = xmlAdjustments.DocumentElement.SelectNodes("//PaymentDetails/Detail")
            Dim paymentPrint As PaymentPrintAcknowledgement4Quamemex
            'Print the Entries
            paymentPrint = New PaymentPrintAcknowledgement4Quamemex()

            ' A StoreBrandName attribute that is missing or empty falls back to StoreName. The
            ' Nothing test comes first because the later address attributes are read without one.
            If node.Attributes("StoreBrandName") Is Nothing = False AndAlso node.Attributes("StoreBrandName").Value <> "" Then
                strStoreName = node.Attributes("StoreBrandName").Value
            Else
                strStoreName = node.Attributes("StoreName").Value
            End If
            errorInt = 5
            ' Builds the header text one line at a time. Address lines and e-mail are added only
            ' when non-empty, but the "City - Pincode" line is always added. For example, Address1
            ' "12 Main St" adds "12 Main St," and a line break.
            StoreAdd.Append(strStoreName & vbNewLine)
            If node.Attributes("Address1").Value <> "" Then StoreAdd.Append(node.Attributes("Address1").Value + "," + vbNewLine)
            If node.Attributes("Address2").Value <> "" Then StoreAdd.Append(node.Attributes("Address2").Value + "," + vbNewLine)
            If node.Attributes("Address3").Value <> "" Then StoreAdd.Append(node.Attributes("Address3").Value + "," + vbNewLine)
            StoreAdd.Append(node.Attributes("CityName").Value + " - " + node.Attributes("Pincode").Value + vbNewLine)
            If node.Attributes("Email").Value <> "" Then StoreAdd.Append("E-mail : " + node.Attributes("Email").Value + vbNewLine)
            errorInt = 6
            ' The phone line ends with two line breaks, which leaves a blank line before the
            ' "ACKNOWLEDGEMENT" title.
            If node.Attributes("LandLine").Value <> "" Then StoreAdd.Append("Phone : " + node.Attributes("LandLine").Value + vbNewLine + vbNewLine)
            StoreAdd.Append("ACKNOWLEDGEMENT" & vbNewLine)
            paymentPrint.CellHeader.Text = StoreAdd.ToString
            ' A watermark is drawn only when TransactionValidity converts to 1 and store option
            ' 118 equals 1. Its text comes from option 119, is uppercased and is skipped when
            ' empty. CDbl accepts both "1" and "1.0" here.
            If CDbl(paymentNode.Attributes.GetNamedItem("TransactionValidity").Value) = 1 Then
                If GetOptionValue(1, 118, Print_StoreCode, Con, Nothing) = 1 Then
                    Dim watermarkText As String = CStr(GetOptionValue(1, 119, Print_StoreCode, Con, Nothing))
                    If watermarkText <> "" Then
                        paymentPrint.Watermark.Text = watermarkText.ToUpper
                        paymentPrint.Watermark.TextDirection = DevExpress.XtraPrinting.Drawing.DirectionMode.ForwardDiagonal
                        paymentPrint.Watermark.ShowBehind = True
                        paymentPrint.Watermark.Font = New Drawing.Font(paymentPrint.Watermark.Font.FontFamily, 40)
                        paymentPrint.Watermark.TextTransparency = 2
                        paymentPrint.Watermark.ForeColor = Drawing.Color.Red
                    End If
                End If
            End If
            errorInt = 7
            ' The customer name follows the same brand-name test. Without a brand name it falls
            ' back to the Information field of the Setup record with SetupId 1.
            If node.Attributes("StoreBrandName") Is Nothing = False AndAlso node.Attributes("StoreBrandName").Value <> "" Then
                strCustomerName = node.Attributes("StoreBrandName").Value
            Else
                Dim setupRecord As New Shopaid.Data4Sql.Setup("SetupId=1", Con)
                strCustomerName = setupRecord.Information
            End If

            paymentPrint.cellDate.Text = "Date: " & paymentNode.Attributes.GetNamedItem("PaymentDate").Value
            paymentPrint.cellVoucherNo.Text = "Voucher No: " & paymentNode.Attributes.GetNamedItem("PaymentNumber").Value
            ' The same Amount string fills the Rs. cell, the words line through AmountInWords, and
            ' the total cell.
            paymentPrint.cellRs.Text = "Rs." & paymentNode.Attributes.GetNamedItem("Amount").Value
            paymentPrint.cellRupees.Text = "Rupess " & AmountInWords(paymentNode.Attributes.GetNamedItem("Amount").Value)

            paymentPrint.cellTotal.Text = paymentNode.Attributes.GetNamedItem("Amount").Value
            paymentPrint.cellPaidTo.Text = "We,   " & paymentNode.Attributes.GetNamedItem("CustomerName").Value
            paymentPrint.cellCustomer.Text = "Received From the   " & strCustomerName

            paymentPrint.cellVoucherNumber.Text = paymentNode.Attributes.GetNamedItem("PaymentNumber").Value
            ' Cash leaves cellBank at the report's default text. An RTGS bank payment and a plain
            ' bank payment produce the same "Vide … Bank" text. Credit card omits the bank name.
            ' Any other mode also leaves cellBank unchanged.
            If paymentNode.Attributes.GetNamedItem("PaymentMode").Value = "Cash" Then
            ElseIf CDbl(paymentNode.Attributes.GetNamedItem("IsRTGS").Value) = 1 And paymentNode.Attributes.GetNamedItem("PaymentMode").Value = "Bank" Then
                paymentPrint.cellBank.Text = "Vide  " & paymentNode.Attributes.GetNamedItem("BankName").Value & " Bank     Draft/Cheque No." & paymentNode.Attributes.GetNamedItem("ChequeOrCreditCardNumber").Value
            ElseIf paymentNode.Attributes.GetNamedItem("PaymentMode").Value = "Bank" Then
                paymentPrint.cellBank.Text = "Vide  " & paymentNode.Attributes.GetNamedItem("BankName").Value & " Bank     Draft/Cheque No." & paymentNode.Attributes.GetNamedItem("ChequeOrCreditCardNumber").Value
            ElseIf paymentNode.Attributes.GetNamedItem("PaymentMode").Value = "CreditCard" Then
                paymentPrint.cellBank.Text = "Vide   Draft/Cheque No." & paymentNode.Attributes.GetNamedItem("ChequeOrCreditCardNumber").Value
            End If
            errorInt = 8
            ' The connection is closed in Finally before the report is rendered. The rows
            ' therefore have to be in this DataSet already, and the bindings read no further data
            ' from the database.
            paymentPrint.DataSource = ds
            paymentPrint.DataMember = "PaymentDetail"

            ' The data member and every binding path name PaymentDetail, so they must match a
            ' table name and columns that ReadXml created from the adjustments XML. If a column is
            ' missing, binding or rendering fails.
            paymentPrint.cellVoucherDate.DataBindings.Add("Text", ds, "PaymentDetail.InvoiceDate")
            paymentPrint.cellGRNNumber.DataBindings.Add("Text", ds, "PaymentDetail.InvoiceNo")
            paymentPrint.cellBillDate.DataBindings.Add("Text", ds, "PaymentDetail.InvDate")
            paymentPrint.cellBillAmount.DataBindings.Add("Text", ds, "PaymentDetail.ActualAmount")
            paymentPrint.cellBillNumber.DataBindings.Add("Text", ds, "PaymentDetail.Invoice")

            Return paymentPrint

        Catch ex As Exception
            ' The original exception is not kept, so only its message and the checkpoint number
            ' reach the caller.
            Throw New ApplicationException(ex.Message & " ErrChk :   " & errorInt)
        Finally
            ' Con is a field, so it is closed here whether the method returns or throws. Another
            ' CreatePrint call replaces it with a new connection from GetConnection.
            If Con Is Nothing = False Then
                Con.Close()
            End If
            If Cmd Is Nothing = False Then
                Cmd.Dispose()
            End If
            If adp Is Nothing = False Then
                adp.Dispose()
            End If
            If rdr Is Nothing = False Then
                rdr.Close()
            End If
        End Try
    End Function

End Class
