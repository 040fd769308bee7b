Namespace Cylaza.Mediware.CAS.Core
    Public Class HospitalBLL
        ' All hospitals/clinics.
        Public Function RetrieveAsDt() As DataTable
            ' Passes no values, so no parameters; with no ORDER BY, row order is unset.
            Return ClassDbFunctions.GetDataTable("SELECT mhc_code, mhc_desc FROM hospital")
        End Function
    End Class
End Namespace
