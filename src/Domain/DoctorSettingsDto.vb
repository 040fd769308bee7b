Namespace Cylaza.Mediware.CAS.Domain
    Public Class DoctorSettingsDto
        ''' <summary>
        ''' Starts empty, not Nothing, until a settings row sets it.
        ''' </summary>
        Public Property DefaultDocLabel As String = ""
    End Class
End Namespace
