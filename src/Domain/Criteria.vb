Namespace Cylaza.Mediware.CAS.Domain
    Public Class Criteria
    End Class
End Namespace
