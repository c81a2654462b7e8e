Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>An appointment (advance booking), keyed by CSCode, DoCode, DonToken and PTDDate.</summary>
    Public Class MRDAdvancdeBookChartDto
        Public Property CSCode As String
        Public Property DoCode As String
        Public Property DonToken As String
        Public Property PTDDate As Date
        Public Property PTNO As String
        Public Property TakenBy As String
        Public Property Remarks As String
    End Class
End Namespace
