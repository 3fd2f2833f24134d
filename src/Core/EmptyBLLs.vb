Namespace Cylaza.Mediware.CAS.Core
    ' The lead communication page only creates these.
    Public Class RegistrationBLL
    End Class

    Public Class SettingsBLL
    End Class

    Public Class SalutationBLL
    End Class

    Public Class AppSettings
    End Class
End Namespace
