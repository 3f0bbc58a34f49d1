Namespace Passwordstate
    Public Module Common

        ''' <summary>
        ''' Keeps the signed-in account under Session("UserID"): a new or timed-out session takes it
        ''' from HttpContext.User. A request with no signed-in account goes to the logon page, which
        ''' returns to PageURL after signing in.
        ''' </summary>
        Public Sub QuerySessionStatus(ByVal PageURL As String)
            Dim context As HttpContext = HttpContext.Current
            If context.Session("UserID") Is Nothing Then
                If context.User Is Nothing OrElse Not context.User.Identity.IsAuthenticated Then
                    context.Response.Redirect("/logon.aspx?ReturnUrl=" & HttpUtility.UrlEncode(PageURL), True)
                End If
                context.Session("UserID") = context.User.Identity.Name
            End If
        End Sub

        ''' <summary>
        ''' Returns the style element that sets the page's font from the FontFamily and FontSize
        ''' settings of web.config.
        ''' </summary>
        Public Function ReturnCSSStyling() As String
            Dim settings As Collections.Specialized.NameValueCollection = Web.Configuration.WebConfigurationManager.AppSettings
            Return "<style type=""text/css"">" & vbCrLf & "body { font-family: " & settings("FontFamily") & "; font-size: " & settings("FontSize") & "; }" & vbCrLf & "</style>"
        End Function

    End Module
End Namespace
