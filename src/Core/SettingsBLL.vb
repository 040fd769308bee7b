Imports Cylaza.Mediware.CAS.Domain

Namespace Cylaza.Mediware.CAS.Core
    Public Class SettingsBLL
        ' The doctor's settings; a doctor without settings gets an empty label.
        Public Function GetDoctorSettings(ByVal doCode As String) As DoctorSettingsDto
            ' A new DTO's label is already empty, which is what a doctor without a settings row
            ' gets.
            Dim settings As New DoctorSettingsDto
            Dim dt As DataTable = ClassDbFunctions.GetDataTable("SELECT default_doc_label FROM doctor_settings WHERE do_code = @p0", doCode)
            ' Only the first matching row counts; Convert.ToString turns a DBNull label into an
            ' empty string.
            If dt.Rows.Count > 0 Then settings.DefaultDocLabel = Convert.ToString(dt.Rows(0).Item("default_doc_label"))
            Return settings
        End Function
    End Class
End Namespace
