Imports Fennoren.Shopaid.Interfaces

''' <summary>
''' Finds the print format class by the name that the PrintXML gives, so that a new format plugs in
''' by adding its class to this module.
''' </summary>
Public Class PaymentFormatFactory

    Public Shared Function PlugFormat(ByVal formatName As String) As IPaymentPrint
        Dim formatType As System.Type = GetType(PaymentFormatFactory).Assembly.GetType(GetType(PaymentFormatFactory).Namespace & "." & formatName)
        If formatType Is Nothing OrElse Not GetType(IPaymentPrint).IsAssignableFrom(formatType) Then
            Throw New ApplicationException("Print format not found: " & formatName)
        End If
        Return CType(Activator.CreateInstance(formatType), IPaymentPrint)
    End Function

End Class
