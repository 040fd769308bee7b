Namespace Cylaza.Mediware.CAS.Core
    Public Class DoctorBLL
    End Class
End Namespace
