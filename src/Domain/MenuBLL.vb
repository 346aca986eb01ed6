Imports Cylaza.Mediware.CAS.Core

Namespace Cylaza.Mediware.CAS.Domain
    Public Class MenuBLL
        Public Function GetModuleName(ByVal moduleCode As String) As DataTable
            Return DataAccess.GetDataTable("SELECT modl_name FROM module WHERE modl_code = @p0", Nothing, moduleCode)
        End Function

        ''' <summary>
        ''' The menus of the module and menu type ("R" the menu, "S" the specific ones) that the user
        ''' has rights to in the hospital, by group; a non-empty uniqueId keeps only that menu.
        ''' </summary>
        Public Function GetUserMenuData(ByVal hoCode As String, ByVal userCode As String, ByVal userName As String, ByVal moduleCode As String, ByVal menuType As String, ByVal uniqueId As String) As DataTable
            Return DataAccess.GetDataTable("SELECT m.menuid, m.menugroupid, g.menugroup, m.menuname, m.menuurl, m.reportcode, m.module, m.cmenu_uniqueid, u.wmc_toolbutton" &
                " FROM usermenu u JOIN menu m ON m.menuid = u.menuid JOIN menugroup g ON g.menugroupid = m.menugroupid" &
                " WHERE u.hocode = @p0 AND u.usercode = @p1 AND m.module = @p2 AND m.menutype = @p3 AND (@p4 = '' OR m.cmenu_uniqueid = @p4)" &
                " ORDER BY m.menugroupid, m.menuid", Nothing, hoCode, userCode, moduleCode, menuType, uniqueId)
        End Function
    End Class
End Namespace
