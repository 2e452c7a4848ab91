Namespace Cylaza.Sysatro.CAS.Domain
    ''' <summary>
    ''' The menus and rights a user holds.
    ''' </summary>
    Public Class MenuBLL

        ''' <summary>
        ''' The user's rights rows for the module and menu type; all menus when menu is empty.
        ''' </summary>
        Public Function GetUserMenuData(ByVal hoCode As String, ByVal userCode As String, ByVal userName As String, ByVal moduleCode As String, ByVal menuType As String, ByVal menu As String) As DataTable
            Return PharmacyStoreBLL.GetData("SELECT * FROM user_rights WHERE ho_code = $1 AND us_code = $2 AND mod_code = $3 AND menu_type = $4 AND ($5 = '' OR menu_name = $5)", hoCode, userCode, moduleCode, menuType, menu)
        End Function

    End Class
End Namespace
