Namespace Cylaza.Mediware.CAS.Domain
    Public Class CANewRegistrationBLL
        ''' <summary>"Y" when consultations are numbered by token, "N" when by time.</summary>
        Public Function CheckTokenorTime() As String
            Return CStr(MRDDatabase.Query("SELECT TOKEN_OR_TIME FROM MRD_SETTINGS WHERE ID = 1").Rows(0)(0))
        End Function
    End Class
End Namespace
