' Construction calls the base constructor, then InitializeComponent to set up components.
Imports DevExpress.XtraReports.UI

Public Class PaymentPrintAcknowledgement4Quamemex

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

End Class
