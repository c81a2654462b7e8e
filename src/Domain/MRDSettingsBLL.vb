Imports Cylaza.Mediware.CAS.Core

Namespace Cylaza.Mediware.CAS.Domain
    Public Class MRDSettingsBLL
        Public Function GetMRDSettngs() As MRDSettingsDto
            Dim row = MRDDatabase.Settings()
            ' A flag is true only when the column holds exactly "Y", so any other text, including
            ' "y", reads as false. CInt fails when a numeric column holds no number.
            Return New MRDSettingsDto With {
                .ServiceNumberRights = row("SERVICENO_RIGHTS") = "Y",
                .MrdNoRights = row("MRDNO_RIGHTS") = "Y",
                .chartApprovalRights = row("CHART_APPROVAL") = "Y",
                .LastEMRConsultation = CInt(row("LAST_EMR_DAYS")),
                .AutoRefreshCheck = row("AUTO_REFRESH") = "Y",
                .AutoRefreshValue = CInt(row("AUTO_REFRESH_SECONDS"))}
        End Function
    End Class
End Namespace
