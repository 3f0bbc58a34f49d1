' Stand-in for the commercial RadCodeBlock control, which no registry serves: a plain control that
' renders its children, or its render method delegate, as usual.
Namespace Telerik.Web.UI
    Public Class RadCodeBlock
        Inherits System.Web.UI.Control
    End Class
End Namespace
