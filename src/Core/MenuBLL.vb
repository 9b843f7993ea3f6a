Namespace Cylaza.Mediware.CAS.Core
    Public Class MenuBLL
        ''' <summary>
        ''' The menu rows, each with its CMENU_UNIQUEID, that the user holds in the head office for
        ''' the module. The rows are matched on head office, user code and module, exactly: an
        ''' empty value matches only an empty column. The user's name, the menu type and the menu
        ''' id do not narrow them, since the store keeps the rows per user and module alone.
        ''' </summary>
        Public Function GetUserMenuData(hoCode As String, userCode As String, userName As String, moduleCode As String, menuType As String, menuId As String) As DataTable
            Return XmlData.Lookup("UserMenu", {"HO_CODE", "USER_CODE", "MODULE"}, {hoCode, userCode, moduleCode}, False)
        End Function
    End Class
End Namespace
