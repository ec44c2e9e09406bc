' Stand-in for the reporting engine (DevExpress XtraReports 8.2): the bands and controls that the
' report layouts build. No layout engine: a report writes itself as plain HTML, each band's
' controls' Text in band order, the detail band once per row of its data.
Imports System.Data
Imports System.IO
Imports System.Web
Imports DevExpress.XtraPrinting

Namespace XtraReports.UI

    Public Class StylePriority
        Public Property UseBackColor As Boolean = True
        Public Property UseBorderColor As Boolean = True
        Public Property UseBorders As Boolean = True
        Public Property UseFont As Boolean = True
        Public Property UseTextAlignment As Boolean = True
    End Class

    ''' <summary>A control property read from a column of the current data row.</summary>
    Public Class XRBinding
        Public ReadOnly PropertyName As String
        Public ReadOnly DataSource As Object
        Public ReadOnly DataMember As String

        Public Sub New(ByVal propertyName As String, ByVal dataSource As Object, ByVal dataMember As String)
            Me.PropertyName = propertyName
            Me.DataSource = dataSource
            Me.DataMember = dataMember
        End Sub
    End Class

    Public Class XRBindingCollection
        Inherits List(Of XRBinding)

        Public Overloads Sub Add(ByVal propertyName As String, ByVal dataSource As Object, ByVal dataMember As String)
            Add(New XRBinding(propertyName, dataSource, dataMember))
        End Sub
    End Class

    Public Class XRControl
        Public Property Name As String
        Public Property Text As String = ""
        Public Property Font As Font
        Public Property Location As Point
        Public Property Size As Size
        Public Property Borders As BorderSide
        Public Property BorderColor As Color
        Public Property BackColor As Color
        Public Property Padding As PaddingInfo
        Public Property TextAlignment As TextAlignment
        Public Property Multiline As Boolean
        Public ReadOnly Property StylePriority As New StylePriority
        Public ReadOnly Property DataBindings As New XRBindingCollection
        Public ReadOnly Property Controls As New List(Of XRControl)

        ''' <summary>The Text, or the bound column's value in the given row; a control that holds
        ''' others writes them instead.</summary>
        Friend Overridable Sub WriteHtml(ByVal writer As TextWriter, ByVal row As DataRow)
            If Controls.Count > 0 Then
                WriteControls(writer, Controls, row)
                Return
            End If
            Dim value As String = Text
            For Each binding As XRBinding In DataBindings
                Dim column As String = binding.DataMember.Substring(binding.DataMember.LastIndexOf("."c) + 1)
                If binding.PropertyName = "Text" AndAlso row IsNot Nothing AndAlso row.Table.Columns.Contains(column) Then
                    value = Convert.ToString(row(column))
                End If
            Next
            writer.Write("<div>" & HttpUtility.HtmlEncode(value).Replace(vbCrLf, vbLf).Replace(vbLf, "<br/>") & "</div>")
        End Sub

        Friend Shared Sub WriteControls(Of T As XRControl)(ByVal writer As TextWriter, ByVal controls As IEnumerable(Of T), ByVal row As DataRow)
            For Each control As T In controls
                control.WriteHtml(writer, row)
            Next
        End Sub
    End Class

    Public Class XRLabel
        Inherits XRControl
    End Class

    Public Class XRLine
        Inherits XRControl
    End Class

    Public Class XRTableCell
        Inherits XRControl

        Friend Overrides Sub WriteHtml(ByVal writer As TextWriter, ByVal row As DataRow)
            writer.Write("<td>")
            MyBase.WriteHtml(writer, row)
            writer.Write("</td>")
        End Sub
    End Class

    Public Class XRTableRow
        Inherits XRControl
        Public ReadOnly Property Cells As New List(Of XRTableCell)

        Friend Overrides Sub WriteHtml(ByVal writer As TextWriter, ByVal row As DataRow)
            writer.Write("<tr>")
            WriteControls(writer, Cells, row)
            writer.Write("</tr>")
        End Sub
    End Class

    Public Class XRTable
        Inherits XRControl
        Implements ComponentModel.ISupportInitialize
        Public ReadOnly Property Rows As New List(Of XRTableRow)

        Friend Overrides Sub WriteHtml(ByVal writer As TextWriter, ByVal row As DataRow)
            writer.Write("<table>")
            WriteControls(writer, Rows, row)
            writer.Write("</table>")
        End Sub

        Public Sub BeginInit() Implements ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>Writes its ReportSource in its place.</summary>
    Public Class XRSubreport
        Inherits XRControl
        Public Property ReportSource As XtraReport

        Friend Overrides Sub WriteHtml(ByVal writer As TextWriter, ByVal row As DataRow)
            If ReportSource IsNot Nothing Then ReportSource.WriteHtml(writer)
        End Sub
    End Class

    Public Class Band
        Inherits XRControl
        Public Property Height As Integer
    End Class

    Public Class PageHeaderBand
        Inherits Band
    End Class

    Public Class ReportHeaderBand
        Inherits Band
    End Class

    Public Class GroupHeaderBand
        Inherits Band
    End Class

    Public Class DetailBand
        Inherits Band
    End Class

    Public Class GroupFooterBand
        Inherits Band
    End Class

    Public Class ReportFooterBand
        Inherits Band
    End Class

    Public Class PageFooterBand
        Inherits Band
    End Class

    Public Class XtraReport
        Inherits ComponentModel.Component
        Implements ComponentModel.ISupportInitialize

        Private Shared ReadOnly BandOrder() As Type = {GetType(PageHeaderBand), GetType(ReportHeaderBand), GetType(GroupHeaderBand), GetType(DetailBand), GetType(GroupFooterBand), GetType(ReportFooterBand), GetType(PageFooterBand)}

        Public Property Name As String
        Public Property Font As Font
        Public Property Borders As BorderSide
        Public Property Margins As Printing.Margins
        Public Property Version As String
        Public Property DataSource As Object
        Public Property DataMember As String
        Public ReadOnly Property Watermark As New XtraPrinting.Drawing.Watermark
        Public ReadOnly Property Bands As New List(Of Band)

        ''' <summary>The watermark's text when set, then the bands in print order; the detail band
        ''' once per row of the DataMember table, or once where there is no data source.</summary>
        Friend Sub WriteHtml(ByVal writer As TextWriter)
            writer.Write("<div class=""report"">")
            If Watermark.Text <> "" Then writer.Write("<div class=""watermark"">" & HttpUtility.HtmlEncode(Watermark.Text) & "</div>")
            For Each kind As Type In BandOrder
                For Each band As Band In Bands.FindAll(Function(b) b.GetType() Is kind)
                    If kind Is GetType(DetailBand) AndAlso TypeOf DataSource Is DataSet Then
                        Dim table As DataTable = CType(DataSource, DataSet).Tables(DataMember)
                        If table IsNot Nothing Then
                            For Each row As DataRow In table.Rows
                                band.WriteHtml(writer, row)
                            Next
                        End If
                    Else
                        band.WriteHtml(writer, Nothing)
                    End If
                Next
            Next
            writer.Write("</div>")
        End Sub

        Public Sub BeginInit() Implements ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
