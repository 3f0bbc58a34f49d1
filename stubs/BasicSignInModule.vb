' Stand-in for the host's integrated Windows sign-in, which is not here: it signs each request in
' with the account name of its Basic credentials (no password check: it stands in for the
' directory) and answers 401 with a Basic challenge to a request that carries none.
Public Class BasicSignInModule
    Implements IHttpModule

    Public Sub Init(ByVal application As HttpApplication) Implements IHttpModule.Init
        AddHandler application.AuthenticateRequest, AddressOf SignIn
    End Sub

    Private Sub SignIn(ByVal sender As Object, ByVal e As EventArgs)
        Dim application As HttpApplication = DirectCast(sender, HttpApplication)
        Dim header As String = application.Request.Headers("Authorization")
        If header Is Nothing OrElse Not header.StartsWith("Basic ", StringComparison.OrdinalIgnoreCase) Then
            application.Response.StatusCode = 401
            application.Response.AddHeader("WWW-Authenticate", "Basic realm=""User Accounts""")
            application.CompleteRequest()
            Return
        End If
        Dim credentials As String = Text.Encoding.UTF8.GetString(Convert.FromBase64String(header.Substring(6).Trim()))
        Dim identity As New Security.Principal.GenericIdentity(credentials.Split(":"c)(0), "Basic")
        application.Context.User = New Security.Principal.GenericPrincipal(identity, New String() {})
    End Sub

    Public Sub Dispose() Implements IHttpModule.Dispose
    End Sub
End Class
