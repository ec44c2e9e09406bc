' Stand-in for the reporting engine's web controls (DevExpress XtraReports 8.2): the viewer writes
' its report as plain HTML; the toolbar is an empty placeholder.
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace XtraReports.Web

    Public Class ReportViewer
        Inherits WebControl
        Public Property Report As UI.XtraReport

        Public Sub New()
            MyBase.New(HtmlTextWriterTag.Div)
        End Sub

        Protected Overrides Sub RenderContents(ByVal writer As HtmlTextWriter)
            If Report IsNot Nothing Then Report.WriteHtml(writer)
        End Sub
    End Class

    Public Class ReportToolbar
        Inherits WebControl

        Public Sub New()
            MyBase.New(HtmlTextWriterTag.Div)
        End Sub
    End Class

End Namespace
