' Builds a printable supporting voucher for one supplier payment, identified by store code,
' transaction date, series and number. The caller sets those key properties and Mode, then calls
' CreatePrint. CreatePrint opens a connection held in a field and fetches three XML results: the
' payment, its adjustment rows and the store details. It writes the store address and the payment
' summary into report cells and binds the adjustment rows to the detail cells. It then attaches an
' acknowledgement subreport built from the same key. The connection is closed in a Finally block
' whether the build succeeds or fails.
#Region "Imports"
Imports System.Xml
Imports Fennoren.Shopaid
Imports Fennoren.Web.Help
Imports Fennoren.Shopaid.Interfaces
Imports Fennoren.Web.Util4PaymentPrint

#End Region

Public Class Quamemex
    Implements IPaymentPrint
#Region "Private Variables"

    ''' <summary>
    ''' These fields back the interface properties, and CreatePrint reads them as the key of the
    ''' transaction to print, so they must be set before it is called.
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
    ''' CreatePrint assigns and opens this connection, then closes it in its Finally block. Because
    ''' it is a field, every call on the same instance replaces it.
    ''' </summary>
    Private Con As Common.DbConnection
    Private Cmd As Common.DbCommand
    Private rdr As Common.DbDataReader
    Private adp As Common.DbDataReader
    Private ParamTable As Collections.Hashtable
    Private ErrorCheck As UInt16 = 0

#End Region

#Region "Properties"

    Public Property StoreCode() As Integer Implements IPaymentPrint.StoreCode
        Get
            Return Print_StoreCode
        End Get
        Set(ByVal Value As Integer)
            Print_StoreCode = Value
        End Set
    End Property

    Public Property TerminalNumber() As Integer Implements IPaymentPrint.TerminalNumber
        Get
            Return Print_TerminalNumber
        End Get
        Set(ByVal Value As Integer)
            Print_TerminalNumber = Value
        End Set
    End Property

    Public Property TransactionDate() As Date Implements IPaymentPrint.TransactionDate
        Get
            Return Print_TransactionDate
        End Get
        Set(ByVal Value As Date)
            Print_TransactionDate = Value
        End Set
    End Property

    Public Property TransactionNumber() As Integer Implements IPaymentPrint.TransactionNumber
        Get
            Return Print_TransactionNumber
        End Get
        Set(ByVal Value As Integer)
            Print_TransactionNumber = Value
        End Set
    End Property

    Public Property TransactionSeries() As String Implements IPaymentPrint.TransactionSeries
        Get
            Return Print_TransactionSeries
        End Get
        Set(ByVal Value As String)
            Print_TransactionSeries = Value
        End Set
    End Property

    Public Property Type() As String Implements IPaymentPrint.Type
        Get
            Return Print_Type
        End Get
        Set(ByVal Value As String)
            Print_Type = Value
        End Set
    End Property

    Public Property FilePath() As String Implements IPaymentPrint.FilePath
        Get
            Return Print_FilePath
        End Get
        Set(ByVal Value As String)
            Print_FilePath = Value
        End Set
    End Property

    ''' <summary>
    ''' Mode is split on "|". The first part goes to both payment helpers and the second part only
    ''' to the adjustments helper. Without a "|", index 1 throws, and the failure is reported with
    ''' stage 2. The whole unsplit string is also passed on to the acknowledgement.
    ''' </summary>
    Public Property Mode() As String Implements IPaymentPrint.Mode
        Get
            Return Print_Mode
        End Get
        Set(ByVal Value As String)
            Print_Mode = Value
        End Set
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Returns a PaymentPrint4Quamemex typed as Object. Every failure comes back as an
    ''' ApplicationException whose message ends with the ErrChk stage that was reached.
    ''' </summary>
    Public Function CreatePrint() As Object Implements IPaymentPrint.CreatePrint
        Dim SStoreName As String = ""
        Dim supplier As String
        Dim SBrandName As String
        Dim paymentXml As XmlDocument
        Dim paymentAdjustmentsXml As XmlDocument
        Dim PaymentDS As DataSet
        Dim ErrChk As UInt16
        Dim storeDetailsXml As String
        Dim storeDetailsDoc As XmlDocument
        Dim paymentDocXml As String
        Dim paymentAdjustmentXml As String

        Dim hTable As Collections.Hashtable

        Dim paymentNode As XmlNode
        Dim detailsNodes As XmlNodeList
        Dim pricePrecision As String
        Dim printReportObj As PaymentPrint4Quamemex
        Dim objStore As Data4Sql.Store
        Dim strReader As IO.StringReader
        Dim str As Text.StringBuilder
        Dim storeNode As XmlNode
        Dim strVoucherWatermark As String
        Dim setupDoc As Data4Sql.Setup
        str = New Text.StringBuilder
        Dim acknowledgement As Acknowledgement4Quamemex
        acknowledgement = New Acknowledgement4Quamemex

        ' ErrChk is still 0 here, so a failure while getting or opening the connection ends its
        ' message with "ErrChk :   0".
        Try
            hTable = New Collections.Hashtable
            Con = Helper.GetConnection()
            If Con.State <> ConnectionState.Open Then Con.Open()

            ErrChk = 1
            hTable = New Collections.Hashtable
            str = New Text.StringBuilder
            '*****************************************************************
            'Get The Price Precision
            '****************************************************************
            objStore = New Data4Sql.Store("StoreCode = " & Print_StoreCode, Con)
            ' The store row is selected with a filter built by concatenation, so store code 12
            ' gives "StoreCode = 12". Its precision is turned into a format value that both
            ' payment helpers receive.
            pricePrecision = Helper.GetPrecision4FormatFnc(objStore.Precision)
            '*******************************************************************
            'Add Parameters
            '*******************************************************************
            hTable.Add("PDate", Print_TransactionDate)
            hTable.Add("SCode", Print_StoreCode)
            hTable.Add("PSeries", Print_TransactionSeries)
            hTable.Add("PNumber", Print_TransactionNumber)

            '*******************************************************************
            'Get Payments xml
            '*******************************************************************
            ErrChk = 2
            ' With Mode "A|B", both helpers receive "A" and the adjustments helper also receives
            ' "B".
            paymentDocXml = PaymentHelper.GetSupplierPayments4CopyPrint(Con, hTable, Print_Mode.Split("|")(0), pricePrecision)
            paymentAdjustmentXml = PaymentHelper.GetSupplierPaymentAdjustments4CopyPrint(Con, hTable, Print_Mode.Split("|")(0), pricePrecision, Print_Mode.Split("|")(1))
            ' The helpers return plain text, and success is judged only by whether the expected
            ' root tag appears in it. Any other text is treated as an error message, and the
            ' procedure name is appended to it before it is thrown.
            If paymentDocXml.Contains("<PaymentsCopy>") Then
                paymentXml = New XmlDocument
                paymentXml.LoadXml(paymentDocXml)
            Else
                Throw New ApplicationException(paymentDocXml & " - ssp_GetSupplierPayments4CopyPrint")
            End If

            If paymentAdjustmentXml.Contains("<PaymentDetails>") Then
                paymentAdjustmentsXml = New XmlDocument
                paymentAdjustmentsXml.LoadXml(paymentAdjustmentXml)
            Else
                Throw New ApplicationException(paymentAdjustmentXml & " - ssp_GetSupplierPaymentAdjustments4CopyPrint")
            End If

            'generate store details xml
            storeDetailsXml = Helper.GetResult4StoredProcedure("ssp_GetStoreDetails4PrintOut", Print_StoreCode)
            ' The store details come from a separate stored procedure keyed by store code and are
            ' checked the same way, by looking for the StoreDetails tag.
            If storeDetailsXml.Contains("<StoreDetails>") Then
                storeDetailsDoc = New XmlDocument
                storeDetailsDoc.LoadXml(storeDetailsXml)
            Else
                Throw New ApplicationException(storeDetailsXml & " - ssp_GetStoreDetails4PrintOut")
            End If


            ' Stage 3 covers picking out the payment and store elements and reading the adjustment
            ' XML into a dataset.
            ErrChk = 3

            ' The leading // searches the whole document, and only the first Payment element is
            ' used. If there is none, paymentNode is Nothing and the next line throws, which is
            ' reported with stage 3.
            paymentNode = paymentXml.DocumentElement.SelectSingleNode("//PaymentsCopy/Payment")
            supplier = paymentNode.Attributes("SupplierCode").Value
            'CreatePaymentsDS(create dataset)
            storeNode = storeDetailsDoc.DocumentElement.SelectSingleNode("//StoreDetails/Store")
            ' The dataset is read from the raw adjustments string, not from the parsed document.
            ' The table name bound at stage 8 has to match what this XML produces.
            strReader = New IO.StringReader(paymentAdjustmentXml)
            PaymentDS = New DataSet("PaymentDetail")
            PaymentDS.ReadXml(strReader)

            ErrChk = 4
            detailsNodes = paymentAdjustmentsXml.DocumentElement.SelectNodes("//PaymentDetails/Detail")
            printReportObj = New PaymentPrint4Quamemex
            '*** store name
            If Not storeNode.Attributes("StoreBrandName") Is Nothing AndAlso storeNode.Attributes("StoreBrandName").Value <> "" Then
                SBrandName = storeNode.Attributes("StoreBrandName").Value
            Else
                SBrandName = storeNode.Attributes("StoreName").Value
            End If
            ErrChk = 5


            ' The header is built one line at a time with CRLF endings. The brand or store name
            ' always comes first and "SUPPORTING VOUCHER" always comes last.
            str.Append(SBrandName & vbCrLf)
            '**** address 1
            If storeNode.Attributes("Address1").Value <> "" Then
                str.Append(storeNode.Attributes("Address1").Value & "," & vbCrLf)
            End If
            '*** address 2
            If storeNode.Attributes("Address2").Value <> "" Then
                str.Append(storeNode.Attributes("Address2").Value & "," & vbCrLf)
            End If

            ' address 3
            If storeNode.Attributes("Address3").Value <> "" Then
                str.Append(storeNode.Attributes("Address3").Value & "," & vbCrLf)
            End If
            '** city name and pincode
            str.Append(storeNode.Attributes("CityName").Value & " - " & storeNode.Attributes("Pincode").Value & vbCrLf)

            '** e mail
            If storeNode.Attributes("Email").Value <> "" Then
                str.Append("E-mail : " & storeNode.Attributes("Email").Value & vbCrLf)
            End If

            'phone

            ErrChk = 6
            ' When a landline is present, two CRLFs follow it, which leaves a blank line before
            ' the title.
            If storeNode.Attributes("LandLine").Value <> "" Then
                str.Append("Phone : " & storeNode.Attributes("LandLine").Value & vbCrLf & vbCrLf)
            End If

            str.Append("SUPPORTING VOUCHER" & vbCrLf)
            ' The header cell is set once, after every line has been appended.
            printReportObj.CellHeader.Text = str.ToString

            ' The watermark is applied only when TransactionValidity is 1 and the store option
            ' read with (1, 118) is also 1. The text comes from the option read with (1, 119), and
            ' an empty value leaves the report without a watermark.
            If paymentNode.Attributes("TransactionValidity").Value = 1 Then
                If Helper.GetOptionValue(1, 118, Print_StoreCode, Con, Nothing) = 1 Then
                    strVoucherWatermark = CStr(Helper.GetOptionValue(1, 119, Print_StoreCode, Con, Nothing))
                    If strVoucherWatermark <> "" Then
                        printReportObj.Watermark.Text = (strVoucherWatermark.ToUpper)
                        printReportObj.Watermark.TextDirection = DevExpress.XtraPrinting.Drawing.DirectionMode.ForwardDiagonal
                        printReportObj.Watermark.ShowBehind = True
                        ' The current font family is kept and only its size is set, to 40.
                        printReportObj.Watermark.Font = New Drawing.Font(printReportObj.Watermark.Font.FontFamily, 40)
                        printReportObj.Watermark.TextTransparency = 2
                        printReportObj.Watermark.ForeColor = Drawing.Color.Red
                    End If
                End If
            End If

            ErrChk = 7
            If Not storeNode.Attributes("StoreBrandName") Is Nothing AndAlso storeNode.Attributes("StoreBrandName").Value <> "" Then
                SStoreName = storeNode.Attributes("StoreBrandName").Value
            Else
                setupDoc = New Data4Sql.Setup("SetupId=1", Con)
                SStoreName = setupDoc.Information
            End If

            ' All summary cells come from attributes of the one payment node. The amount appears
            ' in five cells, one of them spelled out by Helper.AmountInWords.
            printReportObj.cellDate.Text = "Date: " & paymentNode.Attributes("PaymentDate").Value
            printReportObj.cellVoucherNo.Text = "Voucher No: " & paymentNode.Attributes("PaymentNumber").Value
            printReportObj.cellRs.Text = "Rs." & paymentNode.Attributes("Amount").Value
            printReportObj.cellRupees.Text = "Rupess " & Helper.AmountInWords(paymentNode.Attributes("Amount").Value)
            printReportObj.cellTotal.Text = paymentNode.Attributes("Amount").Value
            printReportObj.cellTotalAmount.Text = "Passed for Rs.    " & paymentNode.Attributes("Amount").Value
            printReportObj.cellPaidTo.Text = "Paid To: " & paymentNode.Attributes("CustomerName").Value
            printReportObj.cellVoucherNumber.Text = paymentNode.Attributes("PaymentNumber").Value

            ' Cash leaves cellBank untouched. VB's And does not short-circuit, so for any mode
            ' other than Cash the IsRTGS attribute is read and must exist. A mode that matches
            ' none of the branches also leaves cellBank as designed.
            If paymentNode.Attributes("PaymentMode").Value = "Cash" Then

            ElseIf paymentNode.Attributes("IsRTGS").Value = 1 And paymentNode.Attributes("PaymentMode").Value = "Bank" Then
                printReportObj.cellBank.Text = "Vide  " & paymentNode.Attributes("BankName").Value & " Bank     Draft/Cheque No." & paymentNode.Attributes("ChequeOrCreditCardNumber").Value
            ElseIf paymentNode.Attributes("PaymentMode").Value = "Bank" Then
                printReportObj.cellBank.Text = "Vide  " & paymentNode.Attributes("BankName").Value & " Bank     Draft/Cheque No." & paymentNode.Attributes("ChequeOrCreditCardNumber").Value

            ElseIf paymentNode.Attributes("PaymentMode").Value = "CreditCard" Then
                printReportObj.cellBank.Text = "Vide " & "  Draft/Cheque No." & paymentNode.Attributes("ChequeOrCreditCardNumber").Value
            End If

            ErrChk = 8
            ' The DataMember and the binding paths below all name the table "PaymentDetail". Each
            ' bound column must come out of the adjustment XML, or the binding fails when the
            ' report reads it.
            printReportObj.DataSource = PaymentDS
            printReportObj.DataMember = "PaymentDetail"

            ' InvoiceDate and InvDate, and likewise InvoiceNo and Invoice, are separate columns
            ' feeding separate cells.
            printReportObj.cellVoucherDate.DataBindings.Add("Text", PaymentDS, "PaymentDetail.InvoiceDate")
            printReportObj.cellGRNNumber.DataBindings.Add("Text", PaymentDS, "PaymentDetail.InvoiceNo")
            printReportObj.cellBillDate.DataBindings.Add("Text", PaymentDS, "PaymentDetail.InvDate")
            printReportObj.cellBillAmount.DataBindings.Add("Text", PaymentDS, "PaymentDetail.ActualAmount")
            printReportObj.cellBillNumber.DataBindings.Add("Text", PaymentDS, "PaymentDetail.Invoice")



            ' The acknowledgement receives the same transaction key and Mode. The object its
            ' CreatePrint returns becomes the source of the SubrptAcc subreport.
            acknowledgement.TransactionDate = Print_TransactionDate
            acknowledgement.TransactionNumber = Print_TransactionNumber
            acknowledgement.TransactionSeries = Print_TransactionSeries
            acknowledgement.StoreCode = Print_StoreCode
            acknowledgement.Mode = Print_Mode

            printReportObj.SubrptAcc.ReportSource = acknowledgement.CreatePrint


            ' Series "PV" with number 42 gives a report name that starts "PV42", followed by the
            ' date in dd-MMM-yyyy form.
            printReportObj.Name = Print_TransactionSeries & Print_TransactionNumber & Print_TransactionDate.ToString("dd-MMM-yyyy")


            Return printReportObj

        Catch ex As Exception
            ' Any failure, including the ones thrown at stage 2, is rethrown with the last stage
            ' reached. For example, a missing Payment element ends the message with "ErrChk :
            ' 3".
            Throw New ApplicationException(ex.Message & " ErrChk :   " & ErrChk)
        Finally
            ' The connection is closed on both success and failure. The report is bound to an
            ' in-memory DataSet, so the returned object does not need the connection to stay open.
            If Not Con Is Nothing Then Con.Close()
            If Not Cmd Is Nothing Then Cmd.Dispose()
            If Not adp Is Nothing Then adp.Dispose()
            If Not rdr Is Nothing Then rdr.Close()
        End Try


    End Function



#End Region


End Class
