Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>A consultation whose chart is charted out.</summary>
    Public Class MRDVisitChartDto
        Public Property RR_SLNO As String
        Public Property RRC_TAKEN As String
        Public Property DoCode As String
        Public Property Remarks As String
        Public Property Checked As Boolean
    End Class
End Namespace
