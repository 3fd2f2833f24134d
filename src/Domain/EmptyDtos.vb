Namespace Cylaza.Mediware.CAS.Domain
    ' The lead communication page only creates these.
    Public Class HospitalSettingsDto
    End Class

    Public Class ReceiptDTO
    End Class
End Namespace
