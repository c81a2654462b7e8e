Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>The medical records department's settings row.</summary>
    Public Class MRDSettingsDto
        Public Property ServiceNumberRights As Boolean
        Public Property MrdNoRights As Boolean
        ''' <summary>Days within which a consultation through EMR marks a row's patient.</summary>
        Public Property LastEMRConsultation As Integer
        Public Property chartApprovalRights As Boolean
        Public Property AutoRefreshCheck As Boolean
        ''' <summary>Seconds between refreshes of the shown list.</summary>
        Public Property AutoRefreshValue As Integer
    End Class
End Namespace
