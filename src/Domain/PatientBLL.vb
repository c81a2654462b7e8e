Namespace Cylaza.Mediware.CAS.Domain
    Public Class PatientBLL
        ''' <summary>
        ''' Turns a typed patient ID into the stored form: upper case, and digits alone get the settings' prefix and
        ''' zero padding to the settings' length (with prefix PT and length 10, "123" becomes "PT00000123").
        ''' </summary>
        Public Function PatientNumberConvert(ByVal ptno As String) As String
            Dim typed = ptno.Trim.ToUpperInvariant
            If typed = "" OrElse Not typed.All(AddressOf Char.IsDigit) Then Return typed
            Dim row = MRDDatabase.Settings()
            Dim prefix = CStr(row("PTNO_PREFIX"))
            Return prefix & typed.PadLeft(CInt(row("PTNO_LENGTH")) - prefix.Length, "0"c)
        End Function
    End Class
End Namespace
