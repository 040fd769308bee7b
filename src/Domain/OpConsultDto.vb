Namespace Cylaza.Mediware.CAS.Domain
    Public Class OpConsultDto
    End Class
End Namespace
