Namespace Cylaza.Mediware.CAS.Core
    Public Class VitalsBLL
    End Class
End Namespace
