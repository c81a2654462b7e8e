Namespace Cylaza.Mediware.CAS.Domain
    Public Class CANewRegistrationBLL
        ''' <summary>"Y" when consultations are numbered by token, "N" when by time.</summary>
        Public Function CheckTokenorTime() As String
            Return CStr(MRDDatabase.Settings()("TOKEN_OR_TIME"))
        End Function
    End Class
End Namespace
