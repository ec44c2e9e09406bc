<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PaymentPrintAcknowledgement4Quamemex
    Inherits DevExpress.XtraReports.UI.XtraReport

    'XtraReport overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the XtraReport Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the XtraReport Designer
    'It can be modified using the XtraReport Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand
        Me.XrTable5 = New DevExpress.XtraReports.UI.XRTable
        Me.XrTableRow4 = New DevExpress.XtraReports.UI.XRTableRow
        Me.cellVoucherNumber = New DevExpress.XtraReports.UI.XRTableCell
        Me.cellVoucherDate = New DevExpress.XtraReports.UI.XRTableCell
        Me.cellGRNNumber = New DevExpress.XtraReports.UI.XRTableCell
        Me.cellBillNumber = New DevExpress.XtraReports.UI.XRTableCell
        Me.cellBillDate = New DevExpress.XtraReports.UI.XRTableCell
        Me.cellBillAmount = New DevExpress.XtraReports.UI.XRTableCell
        Me.XrTable2 = New DevExpress.XtraReports.UI.XRTable
        Me.XrTableRow2 = New DevExpress.XtraReports.UI.XRTableRow
        Me.XrTableCell2 = New DevExpress.XtraReports.UI.XRTableCell
        Me.cellTotal = New DevExpress.XtraReports.UI.XRLabel
        Me.Total = New DevExpress.XtraReports.UI.XRLabel
        Me.PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand
        Me.PageFooter = New DevExpress.XtraReports.UI.PageFooterBand
        Me.ReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand
        Me.XrTable3 = New DevExpress.XtraReports.UI.XRTable
        Me.XrTableRow3 = New DevExpress.XtraReports.UI.XRTableRow
        Me.XrTableCell5 = New DevExpress.XtraReports.UI.XRTableCell
        Me.cellCustomer = New DevExpress.XtraReports.UI.XRLabel
        Me.AsPerTheDetails = New DevExpress.XtraReports.UI.XRLabel
        Me.cellBank = New DevExpress.XtraReports.UI.XRLabel
        Me.cellRupees = New DevExpress.XtraReports.UI.XRLabel
        Me.cellRs = New DevExpress.XtraReports.UI.XRLabel
        Me.cellPaidTo = New DevExpress.XtraReports.UI.XRLabel
        Me.cellVoucherNo = New DevExpress.XtraReports.UI.XRLabel
        Me.cellDate = New DevExpress.XtraReports.UI.XRLabel
        Me.XrTable1 = New DevExpress.XtraReports.UI.XRTable
        Me.XrTableRow1 = New DevExpress.XtraReports.UI.XRTableRow
        Me.CellHeader = New DevExpress.XtraReports.UI.XRTableCell
        Me.CellRefNo = New DevExpress.XtraReports.UI.XRTableCell
        Me.GroupHeader1 = New DevExpress.XtraReports.UI.GroupHeaderBand
        Me.XrTable4 = New DevExpress.XtraReports.UI.XRTable
        Me.XrTableRow8 = New DevExpress.XtraReports.UI.XRTableRow
        Me.XrTableCell6 = New DevExpress.XtraReports.UI.XRTableCell
        Me.VoucherDate = New DevExpress.XtraReports.UI.XRTableCell
        Me.XrTableCell33 = New DevExpress.XtraReports.UI.XRTableCell
        Me.BillNumber = New DevExpress.XtraReports.UI.XRTableCell
        Me.BillDate = New DevExpress.XtraReports.UI.XRTableCell
        Me.BillAmount = New DevExpress.XtraReports.UI.XRTableCell
        Me.ReportFooter = New DevExpress.XtraReports.UI.ReportFooterBand
        Me.XrTable6 = New DevExpress.XtraReports.UI.XRTable
        Me.XrTableRow5 = New DevExpress.XtraReports.UI.XRTableRow
        Me.XrTableCell1 = New DevExpress.XtraReports.UI.XRTableCell
        Me.AsstManager = New DevExpress.XtraReports.UI.XRLabel
        Me.SpecialOfficer = New DevExpress.XtraReports.UI.XRLabel
        Me.GroupFooter1 = New DevExpress.XtraReports.UI.GroupFooterBand
        CType(Me.XrTable5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XrTable2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XrTable3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XrTable1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XrTable4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XrTable6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrTable5})
        Me.Detail.Height = 20
        Me.Detail.Name = "Detail"
        Me.Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.Detail.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrTable5
        '
        Me.XrTable5.BorderColor = System.Drawing.SystemColors.AppWorkspace
        Me.XrTable5.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrTable5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XrTable5.Location = New System.Drawing.Point(0, 0)
        Me.XrTable5.Name = "XrTable5"
        Me.XrTable5.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.XrTableRow4})
        Me.XrTable5.Size = New System.Drawing.Size(742, 20)
        Me.XrTable5.StylePriority.UseBorderColor = False
        Me.XrTable5.StylePriority.UseBorders = False
        Me.XrTable5.StylePriority.UseFont = False
        Me.XrTable5.StylePriority.UseTextAlignment = False
        Me.XrTable5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrTableRow4
        '
        Me.XrTableRow4.BorderColor = System.Drawing.Color.Black
        Me.XrTableRow4.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.cellVoucherNumber, Me.cellVoucherDate, Me.cellGRNNumber, Me.cellBillNumber, Me.cellBillDate, Me.cellBillAmount})
        Me.XrTableRow4.Name = "XrTableRow4"
        Me.XrTableRow4.Size = New System.Drawing.Size(742, 20)
        Me.XrTableRow4.StylePriority.UseBorderColor = False
        '
        'cellVoucherNumber
        '
        Me.cellVoucherNumber.BorderColor = System.Drawing.SystemColors.AppWorkspace
        Me.cellVoucherNumber.Borders = CType(((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.cellVoucherNumber.Location = New System.Drawing.Point(0, 0)
        Me.cellVoucherNumber.Multiline = True
        Me.cellVoucherNumber.Name = "cellVoucherNumber"
        Me.cellVoucherNumber.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.cellVoucherNumber.Size = New System.Drawing.Size(100, 20)
        Me.cellVoucherNumber.StylePriority.UseBorderColor = False
        Me.cellVoucherNumber.StylePriority.UseBorders = False
        Me.cellVoucherNumber.StylePriority.UseTextAlignment = False
        Me.cellVoucherNumber.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'cellVoucherDate
        '
        Me.cellVoucherDate.BorderColor = System.Drawing.SystemColors.AppWorkspace
        Me.cellVoucherDate.Borders = CType(((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.cellVoucherDate.Location = New System.Drawing.Point(100, 0)
        Me.cellVoucherDate.Name = "cellVoucherDate"
        Me.cellVoucherDate.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.cellVoucherDate.Size = New System.Drawing.Size(125, 20)
        Me.cellVoucherDate.StylePriority.UseBorderColor = False
        Me.cellVoucherDate.StylePriority.UseBorders = False
        Me.cellVoucherDate.StylePriority.UseTextAlignment = False
        Me.cellVoucherDate.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'cellGRNNumber
        '
        Me.cellGRNNumber.BorderColor = System.Drawing.SystemColors.AppWorkspace
        Me.cellGRNNumber.Borders = CType(((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.cellGRNNumber.Location = New System.Drawing.Point(225, 0)
        Me.cellGRNNumber.Multiline = True
        Me.cellGRNNumber.Name = "cellGRNNumber"
        Me.cellGRNNumber.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.cellGRNNumber.Size = New System.Drawing.Size(150, 20)
        Me.cellGRNNumber.StylePriority.UseBorderColor = False
        Me.cellGRNNumber.StylePriority.UseBorders = False
        Me.cellGRNNumber.StylePriority.UseTextAlignment = False
        Me.cellGRNNumber.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'cellBillNumber
        '
        Me.cellBillNumber.BorderColor = System.Drawing.SystemColors.AppWorkspace
        Me.cellBillNumber.Borders = CType(((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.cellBillNumber.Location = New System.Drawing.Point(375, 0)
        Me.cellBillNumber.Name = "cellBillNumber"
        Me.cellBillNumber.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.cellBillNumber.Size = New System.Drawing.Size(142, 20)
        Me.cellBillNumber.StylePriority.UseBorderColor = False
        Me.cellBillNumber.StylePriority.UseBorders = False
        Me.cellBillNumber.StylePriority.UseTextAlignment = False
        Me.cellBillNumber.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'cellBillDate
        '
        Me.cellBillDate.BorderColor = System.Drawing.SystemColors.AppWorkspace
        Me.cellBillDate.Borders = CType(((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.cellBillDate.Location = New System.Drawing.Point(517, 0)
        Me.cellBillDate.Name = "cellBillDate"
        Me.cellBillDate.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.cellBillDate.Size = New System.Drawing.Size(108, 20)
        Me.cellBillDate.StylePriority.UseBorderColor = False
        Me.cellBillDate.StylePriority.UseBorders = False
        Me.cellBillDate.StylePriority.UseTextAlignment = False
        Me.cellBillDate.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'cellBillAmount
        '
        Me.cellBillAmount.BorderColor = System.Drawing.SystemColors.AppWorkspace
        Me.cellBillAmount.Borders = CType(((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.cellBillAmount.Location = New System.Drawing.Point(625, 0)
        Me.cellBillAmount.Name = "cellBillAmount"
        Me.cellBillAmount.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.cellBillAmount.Size = New System.Drawing.Size(117, 20)
        Me.cellBillAmount.StylePriority.UseBorderColor = False
        Me.cellBillAmount.StylePriority.UseBorders = False
        Me.cellBillAmount.StylePriority.UseTextAlignment = False
        Me.cellBillAmount.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrTable2
        '
        Me.XrTable2.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrTable2.Location = New System.Drawing.Point(0, 0)
        Me.XrTable2.Name = "XrTable2"
        Me.XrTable2.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.XrTableRow2})
        Me.XrTable2.Size = New System.Drawing.Size(742, 33)
        Me.XrTable2.StylePriority.UseBorders = False
        '
        'XrTableRow2
        '
        Me.XrTableRow2.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell2})
        Me.XrTableRow2.Name = "XrTableRow2"
        Me.XrTableRow2.Size = New System.Drawing.Size(742, 33)
        '
        'XrTableCell2
        '
        Me.XrTableCell2.BorderColor = System.Drawing.SystemColors.AppWorkspace
        Me.XrTableCell2.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right), DevExpress.XtraPrinting.BorderSide)
        Me.XrTableCell2.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.cellTotal, Me.Total})
        Me.XrTableCell2.Location = New System.Drawing.Point(0, 0)
        Me.XrTableCell2.Name = "XrTableCell2"
        Me.XrTableCell2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell2.Size = New System.Drawing.Size(742, 33)
        Me.XrTableCell2.StylePriority.UseBorderColor = False
        Me.XrTableCell2.StylePriority.UseBorders = False
        Me.XrTableCell2.StylePriority.UseTextAlignment = False
        Me.XrTableCell2.Text = "DUE BY CREDIT PURCHASE"
        Me.XrTableCell2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'cellTotal
        '
        Me.cellTotal.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.cellTotal.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cellTotal.Location = New System.Drawing.Point(625, 0)
        Me.cellTotal.Name = "cellTotal"
        Me.cellTotal.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.cellTotal.Size = New System.Drawing.Size(108, 25)
        Me.cellTotal.StylePriority.UseBorders = False
        Me.cellTotal.StylePriority.UseFont = False
        Me.cellTotal.StylePriority.UseTextAlignment = False
        Me.cellTotal.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'Total
        '
        Me.Total.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.Total.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Total.Location = New System.Drawing.Point(525, 0)
        Me.Total.Name = "Total"
        Me.Total.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.Total.Size = New System.Drawing.Size(100, 25)
        Me.Total.StylePriority.UseBorders = False
        Me.Total.StylePriority.UseFont = False
        Me.Total.StylePriority.UseTextAlignment = False
        Me.Total.Text = "Total :"
        Me.Total.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'PageHeader
        '
        Me.PageHeader.Height = 0
        Me.PageHeader.Name = "PageHeader"
        Me.PageHeader.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.PageHeader.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'PageFooter
        '
        Me.PageFooter.Height = 28
        Me.PageFooter.Name = "PageFooter"
        Me.PageFooter.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.PageFooter.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'ReportHeader
        '
        Me.ReportHeader.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.ReportHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrTable3, Me.XrTable1})
        Me.ReportHeader.Height = 166
        Me.ReportHeader.Name = "ReportHeader"
        Me.ReportHeader.StylePriority.UseBorders = False
        '
        'XrTable3
        '
        Me.XrTable3.Borders = CType(((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrTable3.Location = New System.Drawing.Point(0, 33)
        Me.XrTable3.Name = "XrTable3"
        Me.XrTable3.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.XrTableRow3})
        Me.XrTable3.Size = New System.Drawing.Size(742, 133)
        Me.XrTable3.StylePriority.UseBorders = False
        '
        'XrTableRow3
        '
        Me.XrTableRow3.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell5})
        Me.XrTableRow3.Name = "XrTableRow3"
        Me.XrTableRow3.Size = New System.Drawing.Size(742, 133)
        '
        'XrTableCell5
        '
        Me.XrTableCell5.BorderColor = System.Drawing.SystemColors.AppWorkspace
        Me.XrTableCell5.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right), DevExpress.XtraPrinting.BorderSide)
        Me.XrTableCell5.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.cellCustomer, Me.AsPerTheDetails, Me.cellBank, Me.cellRupees, Me.cellRs, Me.cellPaidTo, Me.cellVoucherNo, Me.cellDate})
        Me.XrTableCell5.Location = New System.Drawing.Point(0, 0)
        Me.XrTableCell5.Name = "XrTableCell5"
        Me.XrTableCell5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell5.Size = New System.Drawing.Size(742, 133)
        Me.XrTableCell5.StylePriority.UseBorderColor = False
        Me.XrTableCell5.StylePriority.UseBorders = False
        Me.XrTableCell5.Text = "XrTableCell5"
        '
        'cellCustomer
        '
        Me.cellCustomer.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.cellCustomer.Location = New System.Drawing.Point(8, 33)
        Me.cellCustomer.Name = "cellCustomer"
        Me.cellCustomer.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.cellCustomer.Size = New System.Drawing.Size(592, 25)
        Me.cellCustomer.StylePriority.UseBorders = False
        Me.cellCustomer.StylePriority.UseTextAlignment = False
        Me.cellCustomer.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'AsPerTheDetails
        '
        Me.AsPerTheDetails.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.AsPerTheDetails.Location = New System.Drawing.Point(8, 108)
        Me.AsPerTheDetails.Name = "AsPerTheDetails"
        Me.AsPerTheDetails.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.AsPerTheDetails.Size = New System.Drawing.Size(192, 25)
        Me.AsPerTheDetails.StylePriority.UseBorders = False
        Me.AsPerTheDetails.StylePriority.UseTextAlignment = False
        Me.AsPerTheDetails.Text = "As Per The Details Given Below"
        Me.AsPerTheDetails.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'cellBank
        '
        Me.cellBank.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.cellBank.Location = New System.Drawing.Point(8, 83)
        Me.cellBank.Name = "cellBank"
        Me.cellBank.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.cellBank.Size = New System.Drawing.Size(458, 25)
        Me.cellBank.StylePriority.UseBorders = False
        '
        'cellRupees
        '
        Me.cellRupees.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.cellRupees.Location = New System.Drawing.Point(108, 58)
        Me.cellRupees.Name = "cellRupees"
        Me.cellRupees.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.cellRupees.Size = New System.Drawing.Size(625, 25)
        Me.cellRupees.StylePriority.UseBorders = False
        '
        'cellRs
        '
        Me.cellRs.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.cellRs.Location = New System.Drawing.Point(8, 58)
        Me.cellRs.Name = "cellRs"
        Me.cellRs.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.cellRs.Size = New System.Drawing.Size(100, 25)
        Me.cellRs.StylePriority.UseBorders = False
        '
        'cellPaidTo
        '
        Me.cellPaidTo.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.cellPaidTo.Location = New System.Drawing.Point(8, 9)
        Me.cellPaidTo.Name = "cellPaidTo"
        Me.cellPaidTo.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.cellPaidTo.Size = New System.Drawing.Size(300, 23)
        Me.cellPaidTo.StylePriority.UseBorders = False
        '
        'cellVoucherNo
        '
        Me.cellVoucherNo.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.cellVoucherNo.Location = New System.Drawing.Point(317, 8)
        Me.cellVoucherNo.Name = "cellVoucherNo"
        Me.cellVoucherNo.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.cellVoucherNo.Size = New System.Drawing.Size(125, 23)
        Me.cellVoucherNo.StylePriority.UseBorders = False
        '
        'cellDate
        '
        Me.cellDate.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.cellDate.Location = New System.Drawing.Point(633, 8)
        Me.cellDate.Name = "cellDate"
        Me.cellDate.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.cellDate.Size = New System.Drawing.Size(100, 23)
        Me.cellDate.StylePriority.UseBorders = False
        '
        'XrTable1
        '
        Me.XrTable1.BorderColor = System.Drawing.SystemColors.AppWorkspace
        Me.XrTable1.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrTable1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XrTable1.Location = New System.Drawing.Point(0, 0)
        Me.XrTable1.Name = "XrTable1"
        Me.XrTable1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.XrTableRow1})
        Me.XrTable1.Size = New System.Drawing.Size(742, 33)
        Me.XrTable1.StylePriority.UseBorderColor = False
        Me.XrTable1.StylePriority.UseBorders = False
        Me.XrTable1.StylePriority.UseFont = False
        Me.XrTable1.StylePriority.UseTextAlignment = False
        Me.XrTable1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrTableRow1
        '
        Me.XrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.CellHeader})
        Me.XrTableRow1.Name = "XrTableRow1"
        Me.XrTableRow1.Size = New System.Drawing.Size(742, 33)
        '
        'CellHeader
        '
        Me.CellHeader.Location = New System.Drawing.Point(0, 0)
        Me.CellHeader.Multiline = True
        Me.CellHeader.Name = "CellHeader"
        Me.CellHeader.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.CellHeader.Size = New System.Drawing.Size(742, 33)
        Me.CellHeader.Text = "CellHeader"
        '
        'CellRefNo
        '
        Me.CellRefNo.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.CellRefNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CellRefNo.Location = New System.Drawing.Point(0, 0)
        Me.CellRefNo.Name = "CellRefNo"
        Me.CellRefNo.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 96.0!)
        Me.CellRefNo.Size = New System.Drawing.Size(310, 35)
        Me.CellRefNo.StylePriority.UseBorders = False
        Me.CellRefNo.StylePriority.UseFont = False
        Me.CellRefNo.StylePriority.UseTextAlignment = False
        Me.CellRefNo.Text = "CellRefNo"
        Me.CellRefNo.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrTable4})
        Me.GroupHeader1.Height = 20
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'XrTable4
        '
        Me.XrTable4.BorderColor = System.Drawing.SystemColors.AppWorkspace
        Me.XrTable4.Borders = CType(((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrTable4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.XrTable4.Location = New System.Drawing.Point(0, 0)
        Me.XrTable4.Name = "XrTable4"
        Me.XrTable4.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.XrTableRow8})
        Me.XrTable4.Size = New System.Drawing.Size(742, 20)
        Me.XrTable4.StylePriority.UseBorderColor = False
        Me.XrTable4.StylePriority.UseBorders = False
        Me.XrTable4.StylePriority.UseFont = False
        Me.XrTable4.StylePriority.UseTextAlignment = False
        Me.XrTable4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrTableRow8
        '
        Me.XrTableRow8.BorderColor = System.Drawing.Color.Black
        Me.XrTableRow8.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrTableRow8.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell6, Me.VoucherDate, Me.XrTableCell33, Me.BillNumber, Me.BillDate, Me.BillAmount})
        Me.XrTableRow8.Name = "XrTableRow8"
        Me.XrTableRow8.Size = New System.Drawing.Size(742, 20)
        Me.XrTableRow8.StylePriority.UseBorderColor = False
        Me.XrTableRow8.StylePriority.UseBorders = False
        '
        'XrTableCell6
        '
        Me.XrTableCell6.BorderColor = System.Drawing.SystemColors.AppWorkspace
        Me.XrTableCell6.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrTableCell6.Location = New System.Drawing.Point(0, 0)
        Me.XrTableCell6.Multiline = True
        Me.XrTableCell6.Name = "XrTableCell6"
        Me.XrTableCell6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell6.Size = New System.Drawing.Size(100, 20)
        Me.XrTableCell6.StylePriority.UseBorderColor = False
        Me.XrTableCell6.StylePriority.UseBorders = False
        Me.XrTableCell6.StylePriority.UseTextAlignment = False
        Me.XrTableCell6.Text = "Voucher No."
        Me.XrTableCell6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'VoucherDate
        '
        Me.VoucherDate.BorderColor = System.Drawing.SystemColors.AppWorkspace
        Me.VoucherDate.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.VoucherDate.Location = New System.Drawing.Point(100, 0)
        Me.VoucherDate.Name = "VoucherDate"
        Me.VoucherDate.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.VoucherDate.Size = New System.Drawing.Size(125, 20)
        Me.VoucherDate.StylePriority.UseBorderColor = False
        Me.VoucherDate.StylePriority.UseBorders = False
        Me.VoucherDate.StylePriority.UseTextAlignment = False
        Me.VoucherDate.Text = "Date"
        Me.VoucherDate.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrTableCell33
        '
        Me.XrTableCell33.BorderColor = System.Drawing.SystemColors.AppWorkspace
        Me.XrTableCell33.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrTableCell33.Location = New System.Drawing.Point(225, 0)
        Me.XrTableCell33.Multiline = True
        Me.XrTableCell33.Name = "XrTableCell33"
        Me.XrTableCell33.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell33.Size = New System.Drawing.Size(150, 20)
        Me.XrTableCell33.StylePriority.UseBorderColor = False
        Me.XrTableCell33.StylePriority.UseBorders = False
        Me.XrTableCell33.StylePriority.UseTextAlignment = False
        Me.XrTableCell33.Text = "Grn No."
        Me.XrTableCell33.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'BillNumber
        '
        Me.BillNumber.BorderColor = System.Drawing.SystemColors.AppWorkspace
        Me.BillNumber.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.BillNumber.Location = New System.Drawing.Point(375, 0)
        Me.BillNumber.Name = "BillNumber"
        Me.BillNumber.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.BillNumber.Size = New System.Drawing.Size(142, 20)
        Me.BillNumber.StylePriority.UseBorderColor = False
        Me.BillNumber.StylePriority.UseBorders = False
        Me.BillNumber.StylePriority.UseTextAlignment = False
        Me.BillNumber.Text = "Bill No."
        Me.BillNumber.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'BillDate
        '
        Me.BillDate.BorderColor = System.Drawing.SystemColors.AppWorkspace
        Me.BillDate.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.BillDate.Location = New System.Drawing.Point(517, 0)
        Me.BillDate.Name = "BillDate"
        Me.BillDate.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.BillDate.Size = New System.Drawing.Size(108, 20)
        Me.BillDate.StylePriority.UseBorderColor = False
        Me.BillDate.StylePriority.UseBorders = False
        Me.BillDate.StylePriority.UseTextAlignment = False
        Me.BillDate.Text = "Bill Date"
        Me.BillDate.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'BillAmount
        '
        Me.BillAmount.BorderColor = System.Drawing.SystemColors.AppWorkspace
        Me.BillAmount.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.BillAmount.Location = New System.Drawing.Point(625, 0)
        Me.BillAmount.Name = "BillAmount"
        Me.BillAmount.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.BillAmount.Size = New System.Drawing.Size(117, 20)
        Me.BillAmount.StylePriority.UseBorderColor = False
        Me.BillAmount.StylePriority.UseBorders = False
        Me.BillAmount.StylePriority.UseTextAlignment = False
        Me.BillAmount.Text = "Bill Amount"
        Me.BillAmount.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'ReportFooter
        '
        Me.ReportFooter.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrTable6})
        Me.ReportFooter.Height = 135
        Me.ReportFooter.Name = "ReportFooter"
        '
        'XrTable6
        '
        Me.XrTable6.BorderColor = System.Drawing.SystemColors.AppWorkspace
        Me.XrTable6.Borders = CType(((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrTable6.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XrTable6.Location = New System.Drawing.Point(0, 0)
        Me.XrTable6.Name = "XrTable6"
        Me.XrTable6.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.XrTableRow5})
        Me.XrTable6.Size = New System.Drawing.Size(742, 75)
        Me.XrTable6.StylePriority.UseBorderColor = False
        Me.XrTable6.StylePriority.UseBorders = False
        Me.XrTable6.StylePriority.UseFont = False
        Me.XrTable6.StylePriority.UseTextAlignment = False
        Me.XrTable6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrTableRow5
        '
        Me.XrTableRow5.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell1})
        Me.XrTableRow5.Name = "XrTableRow5"
        Me.XrTableRow5.Size = New System.Drawing.Size(742, 75)
        '
        'XrTableCell1
        '
        Me.XrTableCell1.BackColor = System.Drawing.Color.Transparent
        Me.XrTableCell1.Borders = CType(((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrTableCell1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.AsstManager, Me.SpecialOfficer})
        Me.XrTableCell1.Location = New System.Drawing.Point(0, 0)
        Me.XrTableCell1.Multiline = True
        Me.XrTableCell1.Name = "XrTableCell1"
        Me.XrTableCell1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell1.Size = New System.Drawing.Size(742, 75)
        Me.XrTableCell1.StylePriority.UseBackColor = False
        Me.XrTableCell1.StylePriority.UseBorders = False
        Me.XrTableCell1.Text = "XrTableCell1"
        '
        'AsstManager
        '
        Me.AsstManager.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.AsstManager.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AsstManager.Location = New System.Drawing.Point(8, 42)
        Me.AsstManager.Name = "AsstManager"
        Me.AsstManager.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.AsstManager.Size = New System.Drawing.Size(208, 17)
        Me.AsstManager.StylePriority.UseBorders = False
        Me.AsstManager.StylePriority.UseFont = False
        Me.AsstManager.StylePriority.UseTextAlignment = False
        Me.AsstManager.Text = "Note: Please Enclose Original Reciepts"
        Me.AsstManager.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'SpecialOfficer
        '
        Me.SpecialOfficer.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.SpecialOfficer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SpecialOfficer.Location = New System.Drawing.Point(542, 42)
        Me.SpecialOfficer.Name = "SpecialOfficer"
        Me.SpecialOfficer.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.SpecialOfficer.Size = New System.Drawing.Size(192, 17)
        Me.SpecialOfficer.StylePriority.UseBorders = False
        Me.SpecialOfficer.StylePriority.UseFont = False
        Me.SpecialOfficer.StylePriority.UseTextAlignment = False
        Me.SpecialOfficer.Text = "SIGNATURE"
        Me.SpecialOfficer.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrTable2})
        Me.GroupFooter1.Height = 33
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'PaymentPrintAcknowledgement4Quamemex
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.PageHeader, Me.PageFooter, Me.ReportHeader, Me.GroupHeader1, Me.ReportFooter, Me.GroupFooter1})
        Me.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margins = New System.Drawing.Printing.Margins(100, 0, 100, 100)
        Me.Version = "8.2"
        CType(Me.XrTable5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XrTable2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XrTable3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XrTable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XrTable4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XrTable6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Friend WithEvents PageFooter As DevExpress.XtraReports.UI.PageFooterBand
    Friend WithEvents ReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    Friend WithEvents XrTable1 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTableRow1 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents CellHeader As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTable5 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTableRow4 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents cellVoucherNumber As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellVoucherDate As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellGRNNumber As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellBillDate As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellBillAmount As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents CellRefNo As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents GroupHeader1 As DevExpress.XtraReports.UI.GroupHeaderBand
    Friend WithEvents XrTable4 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTableRow8 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell6 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents VoucherDate As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell33 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents BillDate As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents BillAmount As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents ReportFooter As DevExpress.XtraReports.UI.ReportFooterBand
    Friend WithEvents XrTable6 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTableRow5 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell1 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents SpecialOfficer As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents cellBillNumber As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents BillNumber As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellPaidTo As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents cellDate As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents cellVoucherNo As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents cellRs As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents cellRupees As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents cellBank As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents AsPerTheDetails As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrTable2 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTableRow2 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell2 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents AsstManager As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents GroupFooter1 As DevExpress.XtraReports.UI.GroupFooterBand
    Friend WithEvents XrTable3 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTableRow3 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell5 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellTotal As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents Total As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents cellCustomer As DevExpress.XtraReports.UI.XRLabel
End Class
