Namespace Cylaza.Mediware.CAS.Core
    Public Class SpectacleBLL
        ' The patient's eye examination visits, newest first, with each visit's doctor and
        ' hospital/clinic. With a doctor code only that doctor's visits; an empty one gives all.
        ' The third argument is not used by the eye examination summary, which passes it empty.
        Public Function GetVisitDates(ByVal ptNo As String, ByVal doCode As String, ByVal reserved As String) As DataTable
            Return ClassDbFunctions.GetDataTable("SELECT e.visitdate, e.slno, e.eye_code, e.do_code, e.eyc_mhcode, d.salutalias, d.doc_name, h.mhc_desc" &
                " FROM eye_examination e LEFT JOIN doctor d ON d.do_code = e.do_code LEFT JOIN hospital h ON h.mhc_code = e.eyc_mhcode" &
                " WHERE e.pt_no = @p0 AND (@p1 = '' OR e.do_code = @p1) ORDER BY e.visitdate DESC, e.slno DESC", ptNo, doCode)
        End Function
    End Class
End Namespace
