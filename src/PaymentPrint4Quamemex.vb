''' <summary>
''' Constructing it runs the base constructor first, then InitializeComponent.
''' </summary>
Public Class PaymentPrint4Quamemex

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

End Class
