Imports System.Web
Imports System.Web.UI
Imports System.Xml
Imports Fennoren.Shopaid.Interfaces

Partial Public Class ShowQuamemexPaymentPrint
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Dim ErrChk As Short
        Dim GetDetailsXML As String
        Dim Xmldoc, RetXMl1 As XmlDocument
        Dim RetNode, PrintNode As XmlNode

        Dim Obj As IPaymentPrint


        RetNode = Nothing
        Xmldoc = Nothing
        PrintNode = Nothing
        RetXMl1 = Nothing
        GetDetailsXML = Nothing
        Xmldoc = Nothing
        ErrChk = 0
        Try

            ErrChk = 1
            GetDetailsXML = Request.QueryString("PrintXML")
            Xmldoc = New XmlDocument
            Xmldoc.XmlResolver = Nothing
            Xmldoc.LoadXml(GetDetailsXML)

            RetNode = Xmldoc.DocumentElement.SelectSingleNode("//Result/Output")

            ErrChk = 2
            Obj = PaymentFormatFactory.PlugFormat(RetNode.Attributes("PrintFormat").Value)
            With Obj
                ErrChk = 3
                .StoreCode = CType(RetNode.Attributes("StoreCode").Value, Integer)
                .TerminalNumber = CType(RetNode.Attributes("TerminalNumber").Value, Integer)
                .TransactionDate = CType(RetNode.Attributes("TransDate").Value, Date)
                .TransactionNumber = CType(RetNode.Attributes("TransactionNumber").Value, Integer)
                .TransactionSeries = CType(RetNode.Attributes("TransSeries").Value, String)

                .FilePath = Server.MapPath("shopaid\billpages\bills\" & Fennoren.Web.Help.Helper.GetParentFolderName & "\" & RetNode.Attributes("StoreCode").Value)
                .Mode = CType(RetNode.Attributes("Mode").Value, String)
                .Type = CType(RetNode.Attributes("Type").Value, String)

                ErrChk = 4
                rptViewer.Report = CType(.CreatePrint(), DevExpress.XtraReports.UI.XtraReport)
            End With
        Catch ex As Exception
            rptViewer.Visible = False
            rptToolbar.Visible = False
            Reporttoolbar1.Visible = False
            lblResult.InnerText = ex.Message + " ErrChk : " & CType(ErrChk, String)
        End Try


    End Sub

End Class


Public Class ShowPaymentPrint4Quamemex
    Inherits System.Web.UI.Page

    Protected WithEvents Head1 As System.Web.UI.HtmlControls.HtmlHead
    Protected WithEvents form1 As System.Web.UI.HtmlControls.HtmlForm
    Protected WithEvents lblResult As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents rptToolbar As DevExpress.XtraReports.Web.ReportToolbar
    Protected WithEvents rptViewer As DevExpress.XtraReports.Web.ReportViewer
    Protected WithEvents Reporttoolbar1 As DevExpress.XtraReports.Web.ReportToolbar

    Private Print_StoreCode As Integer
    Private Print_TerminalNumber As Integer
    Private Print_TransactionDate As Date
    Private Print_TransactionNumber As Integer
    Private Print_TransactionSeries As String
    Private Print_Type As String
    Private Print_FilePath As String
    Private Print_Mode As String
    Private Print_ImagePath As String

    Private Con As System.Data.Common.DbConnection
    Private Cmd As System.Data.Common.DbCommand
    Private rdr As System.Data.Common.DbDataReader
    Private adp As System.Data.Common.DbDataReader
    Private ParamTable As Hashtable


    Private ErrorCheck As UInt16 = 0


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim ErrChk As UInt16 = 0
        Dim RetCode As Object
        Dim Xmldoc As XmlDocument = Nothing
        Dim RetNode As XmlNode = Nothing


        Try
            ErrChk = 1
            Dim Pdetails As String = Request.QueryString("PrintXML")
            Xmldoc = New XmlDocument
            Xmldoc.XmlResolver = Nothing
            Xmldoc.LoadXml(Pdetails)
            RetNode = Xmldoc.DocumentElement.SelectSingleNode("//Result/Output")
            Print_StoreCode = CType(RetNode.Attributes("StoreCode").Value, Integer)
            Print_TransactionDate = CType(RetNode.Attributes("TransDate").Value, Date)
            Print_TransactionSeries = CType(RetNode.Attributes("TransSeries").Value, String)
            Print_TransactionNumber = CType(RetNode.Attributes("TransactionNumber").Value, Integer)
            Print_Mode = CType(RetNode.Attributes("Mode").Value, String)
            RetCode = CreatePrint()

            rptViewer.Report = CType(RetCode, DevExpress.XtraReports.UI.XtraReport)
        Catch ex As Exception
            rptToolbar.Visible = False
            rptViewer.Visible = False
            Reporttoolbar1.Visible = False
            lblResult.Visible = True
            lblResult.InnerText = ex.Message

        End Try


    End Sub
    Public Function CreatePrint()
        Dim Prchk3 As UInt16
        Dim storeXML As String
        Dim xmlFromSP As String = ""
        Dim xmlFromSP4Acc As String
        Dim BestXMLDoc, BestXMLDoc4PaymentAdj As XmlDocument
        Dim DS1 As DataSet
        Dim RetNodeAdj As XmlNode
        Dim OutNodeList As XmlNodeList
        Dim RepObj As PaymentPrint4Quamemex
        Dim StoreBo As Fennoren.Shopaid.Data4Sql.Store
        Dim RetPrecisionStr, sSupplierCodeInAS400, sWaterMark As String
        Dim strStoreBrandName As String
        Dim Output4Acc As Acknowledgement4Quamemex
        Dim sr As System.IO.StringReader
        Dim sb4Store As System.Text.StringBuilder
        Dim AccNode As XmlNode
        Dim ParamTable As Hashtable


        Dim BestXMLDoc4SupplierPmts As New XmlDocument
        sb4Store = New System.Text.StringBuilder
        Output4Acc = New Acknowledgement4Quamemex

        Try


            ParamTable = New Hashtable

            Con = CType(Fennoren.Web.Help.Helper.GetConnection(), System.Data.Common.DbConnection)
            If Con.State <> ConnectionState.Open Then
                Con.Open()
            End If

            Prchk3 = 1
            ParamTable = New Hashtable
            sb4Store = New System.Text.StringBuilder
            StoreBo = New Fennoren.Shopaid.Data4Sql.Store("StoreCode = " & Print_StoreCode, Con)
            RetPrecisionStr = Fennoren.Web.Help.Helper.GetPrecision4FormatFnc(StoreBo.Precision)
            ParamTable.Add("PDate", Print_TransactionDate)
            ParamTable.Add("SCode", Print_StoreCode)
            ParamTable.Add("PSeries", Print_TransactionSeries)
            ParamTable.Add("PNumber", Print_TransactionNumber)
            Prchk3 = 2

            xmlFromSP = Fennoren.Web.Util4PaymentPrint.PaymentHelper.GetSupplierPayments4CopyPrint(Con, ParamTable, Print_Mode.Split("|"c)(0), RetPrecisionStr)
            xmlFromSP4Acc = Fennoren.Web.Util4PaymentPrint.PaymentHelper.GetSupplierPaymentAdjustments4CopyPrint(Con, ParamTable, Print_Mode.Split("|"c)(0), RetPrecisionStr, Print_Mode.Split("|"c)(1))

            If xmlFromSP.Contains("<PaymentsCopy>") Then
                BestXMLDoc = New XmlDocument
                BestXMLDoc.LoadXml(xmlFromSP)
            Else : Throw New ApplicationException(xmlFromSP & " - ssp_GetSupplierPayments4CopyPrint")
            End If
            If xmlFromSP4Acc.Contains("<PaymentDetails>") Then
                BestXMLDoc4PaymentAdj = New XmlDocument
                BestXMLDoc4PaymentAdj.LoadXml(xmlFromSP4Acc)
            Else : Throw New ApplicationException(xmlFromSP4Acc & " - ssp_GetSupplierPaymentAdjustments4CopyPrint")
            End If

            storeXML = Fennoren.Web.Help.Helper.GetResult4StoredProcedure("ssp_GetStoreDetails4PrintOut", CStr(Print_StoreCode))
            If storeXML.Contains("<StoreDetails>") Then

                BestXMLDoc4SupplierPmts = New XmlDocument
                BestXMLDoc4SupplierPmts.LoadXml(storeXML)
            Else : Throw New ApplicationException(storeXML & " - ssp_GetStoreDetails4PrintOut")
            End If

            Prchk3 = 3

            RetNodeAdj = BestXMLDoc.DocumentElement.SelectSingleNode("//PaymentsCopy/Payment")
            sSupplierCodeInAS400 = RetNodeAdj.Attributes("SupplierCode").Value

            AccNode = BestXMLDoc4SupplierPmts.DocumentElement.SelectSingleNode("//StoreDetails/Store")
            ' For Detail Entry XML

            sr = New System.IO.StringReader(xmlFromSP4Acc)
            DS1 = New DataSet("PaymentDetail")
            DS1.ReadXml(sr)
            Prchk3 = 4
            OutNodeList = BestXMLDoc4PaymentAdj.DocumentElement.SelectNodes("//PaymentDetails/Detail")

            RepObj = New PaymentPrint4Quamemex

            If Not (AccNode.Attributes("StoreBrandName") Is Nothing) AndAlso AccNode.Attributes("StoreBrandName").Value <> "" Then
                strStoreBrandName = AccNode.Attributes("StoreBrandName").Value
            Else : strStoreBrandName = AccNode.Attributes("StoreName").Value
            End If

            Prchk3 = 5
            sb4Store.Append(strStoreBrandName & vbCrLf)

            If AccNode.Attributes("Address1").Value <> "" Then
                sb4Store.Append(AccNode.Attributes("Address1").Value & "," & vbCrLf)
            End If
            If AccNode.Attributes("Address2").Value <> "" Then
                sb4Store.Append(AccNode.Attributes("Address2").Value & "," & vbCrLf)
            End If
            If AccNode.Attributes("Address3").Value <> "" Then
                sb4Store.Append(AccNode.Attributes("Address3").Value & "," & vbCrLf)
            End If
            sb4Store.Append(AccNode.Attributes("CityName").Value + " - " + AccNode.Attributes("Pincode").Value & vbCrLf)
            If AccNode.Attributes("Email").Value <> "" Then
                sb4Store.Append("E-mail : " & AccNode.Attributes("Email").Value & vbCrLf)
            End If
            Prchk3 = 6
            If AccNode.Attributes("LandLine").Value <> "" Then
                sb4Store.Append("Phone : " & AccNode.Attributes("LandLine").Value & vbCrLf & vbCrLf)
            End If
            sb4Store.Append("SUPPORTING VOUCHER" & vbCrLf)
            RepObj.CellHeader.Text = sb4Store.ToString
            If (CDbl(RetNodeAdj.Attributes("TransactionValidity").Value) = 1) Then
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

            Prchk3 = 7
            If Not (AccNode.Attributes("StoreBrandName") Is Nothing) AndAlso AccNode.Attributes("StoreBrandName").Value <> "" Then
                strStoreBrandName = AccNode.Attributes("StoreBrandName").Value
            Else
                Dim SetupBo As New Fennoren.Shopaid.Data4Sql.Setup("SetupId=1", Con)
                strStoreBrandName = SetupBo.Information
            End If

            RepObj.cellDate.Text = "Date: " + RetNodeAdj.Attributes("PaymentDate").Value
            RepObj.cellVoucherNo.Text = "Voucher No: " + RetNodeAdj.Attributes("PaymentNumber").Value
            RepObj.cellRs.Text = "Rs." + RetNodeAdj.Attributes("Amount").Value
            RepObj.cellRupees.Text = "Rupess " + Fennoren.Web.Help.Helper.AmountInWords(RetNodeAdj.Attributes("Amount").Value)
            RepObj.cellTotal.Text = RetNodeAdj.Attributes("Amount").Value
            RepObj.cellTotalAmount.Text = "Passed for Rs.    " + RetNodeAdj.Attributes("Amount").Value
            RepObj.cellPaidTo.Text = "Paid To: " + RetNodeAdj.Attributes("CustomerName").Value
            RepObj.cellVoucherNumber.Text = RetNodeAdj.Attributes("PaymentNumber").Value

            'payment mode and bank 
            If RetNodeAdj.Attributes("PaymentMode").Value = "Cash" Then
            Else
                If CDbl(RetNodeAdj.Attributes("IsRTGS").Value) = 1 And RetNodeAdj.Attributes("PaymentMode").Value = "Bank" Then
                    RepObj.cellBank.Text = "Vide  " + RetNodeAdj.Attributes("BankName").Value + " Bank     " + "Draft/Cheque No." + RetNodeAdj.Attributes("ChequeOrCreditCardNumber").Value
                Else
                    If RetNodeAdj.Attributes("PaymentMode").Value = "Bank" Then
                        RepObj.cellBank.Text = "Vide  " + RetNodeAdj.Attributes("BankName").Value + " Bank     " + "Draft/Cheque No." + RetNodeAdj.Attributes("ChequeOrCreditCardNumber").Value
                    Else
                        If RetNodeAdj.Attributes("PaymentMode").Value = "CreditCard" Then
                            RepObj.cellBank.Text = "Vide   " + "Draft/Cheque No." + RetNodeAdj.Attributes("ChequeOrCreditCardNumber").Value
                        End If
                    End If
                End If
            End If

            Prchk3 = 8
            RepObj.DataSource = DS1
            RepObj.DataMember = "PaymentDetail"

            RepObj.cellVoucherDate.DataBindings.Add("Text", DS1, "PaymentDetail.InvoiceDate")
            RepObj.cellGRNNumber.DataBindings.Add("Text", DS1, "PaymentDetail.InvoiceNo")
            RepObj.cellBillDate.DataBindings.Add("Text", DS1, "PaymentDetail.RefTransDate")
            RepObj.cellBillAmount.DataBindings.Add("Text", DS1, "PaymentDetail.ActualAmount")
            RepObj.cellBillNumber.DataBindings.Add("Text", DS1, "PaymentDetail.Invoice")

            Output4Acc.TransactionDate = Print_TransactionDate
            Output4Acc.TransactionNumber = Print_TransactionNumber
            Output4Acc.TransactionSeries = Print_TransactionSeries
            Output4Acc.StoreCode = Print_StoreCode
            Output4Acc.Mode = Print_Mode
            RepObj.SubrptAcc.ReportSource = CType(Output4Acc.CreatePrint, DevExpress.XtraReports.UI.XtraReport)
            RepObj.Name = Print_TransactionSeries & Print_TransactionNumber
            Return RepObj
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & " ErrChk :   " & Prchk3)
        Finally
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
