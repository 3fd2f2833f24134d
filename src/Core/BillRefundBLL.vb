Imports System.Globalization

Namespace Cylaza.Mediware.CAS.Core
    Public Class BillRefundBLL
        ''' <summary>Today as dd/MM/yyyy.</summary>
        Public Function GetDate() As String
            ' InvariantCulture keeps "/" as the separator whatever the server's culture, so the
            ' text always reads as dd/MM/yyyy.
            Return DateTime.Today.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
        End Function
    End Class
End Namespace
