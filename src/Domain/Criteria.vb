Namespace Cylaza.Sysatro.CAS.Domain
    Public Class Criteria
    End Class
End Namespace
