Namespace Passwordstate
    Public Module SecurityAdmin

        ''' <summary>
        ''' True when the session's account holds the named security administrator role in
        ''' App_Data/SecurityAdmins.xml, read anew on each check.
        ''' </summary>
        Public Function QueryIfSecurityAdminRole(ByVal Role As String) As Boolean
            Dim context As HttpContext = HttpContext.Current
            Dim admins As XDocument = XDocument.Load(context.Server.MapPath("~/App_Data/SecurityAdmins.xml"))
            Return admins.Root.Elements("SecurityAdmin").Any(Function(admin) String.Equals(admin.@UserID, CStr(context.Session("UserID")), StringComparison.OrdinalIgnoreCase) AndAlso admin.@Role = Role)
        End Function

    End Module
End Namespace
