Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>The records department's general business class; the page only creates it.</summary>
    Public Class MRDBLL
    End Class
End Namespace
