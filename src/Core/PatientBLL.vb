Namespace Cylaza.Mediware.CAS.Core
    Public Class PatientBLL
        ' The patient's row. The other arguments are not used by the eye examination summary,
        ' which passes them empty.
        Public Function GetPatientById(ByVal ptNo As String, ByVal reserved1 As String, ByVal reserved2 As String, ByVal reserved3 As String, ByVal reserved4 As String) As DataTable
            Return ClassDbFunctions.GetDataTable("SELECT pt_no, pt_name FROM patient WHERE pt_no = @p0", ptNo)
        End Function
    End Class
End Namespace
