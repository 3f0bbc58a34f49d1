' Stand-in for the commercial RadScriptManager control, which no registry serves: the script
' manager of System.Web.Extensions does its work.
Namespace Telerik.Web.UI
    Public Class RadScriptManager
        Inherits System.Web.UI.ScriptManager
    End Class
End Namespace
