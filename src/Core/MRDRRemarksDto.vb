Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>The records department's remark on a consultation.</summary>
    Public Class MRDRRemarksDto
        Public Property RR_SLNO As String
        Public Property DoCode As String
        Public Property Remarks As String
    End Class
End Namespace
