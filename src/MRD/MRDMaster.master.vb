''' <summary>The records department's master page: the form, the script manager and the alert box.</summary>
Public Class MRDMaster
    Inherits System.Web.UI.MasterPage

    Protected Sub Page_Init(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Init
        ' Under Mono, controls outside an update panel are not registered again for event validation on a partial
        ' postback, so the second menu click fails with "Invalid postback or callback argument". web.config's
        ' enableEventValidation is not applied to a precompiled page; set here, it is.
        Page.EnableEventValidation = False
    End Sub
End Class
