' Stand-in for the commercial RadAjaxPanel control, which no registry serves: a plain panel that
' renders its content in a div and posts back in full (no partial-page updates).
Namespace Telerik.Web.UI
    Public Class RadAjaxPanel
        Inherits System.Web.UI.WebControls.Panel
    End Class
End Namespace
