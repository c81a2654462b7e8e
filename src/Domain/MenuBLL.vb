Namespace Cylaza.Mediware.CAS.Domain
    Public Class MenuBLL
        ''' <summary>The menus (column CMENU_UNIQUEID) that a user of a hospital holds in a module.</summary>
        Public Function GetUserMenuData(ByVal hoCode As String, ByVal userCode As String, ByVal userName As String, ByVal moduleCode As String, ByVal menuType As String, ByVal parentMenu As String) As DataTable
            Return MRDDatabase.Query("SELECT CMENU_UNIQUEID FROM USER_MENU WHERE HOCODE = @ho AND USERCODE = @user AND MODULE = @module",
                                     "@ho", hoCode, "@user", userCode, "@module", moduleCode)
        End Function
    End Class
End Namespace
