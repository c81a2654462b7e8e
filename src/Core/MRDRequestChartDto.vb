Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>A direct chart requisition to chart out or mark printed.</summary>
    Public Class MRDRequestChartDto
        Public Property RR_SLNO As String
        Public Property RRC_TAKEN As String
        Public Property Remarks As String
    End Class
End Namespace
