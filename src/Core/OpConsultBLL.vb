Namespace Cylaza.Mediware.CAS.Core
    Public Class OpConsultBLL
    End Class
End Namespace
