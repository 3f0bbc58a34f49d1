' On first load, checks the session status, fills litHead with CSS styling, and redirects users
' who lack the PS User Accounts security-admin role. Continue goes to default.aspx.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports Passwordstate

Partial Class admin_users_importsuccess
    Inherits System.Web.UI.Page
  Implements System.Web.SessionState.IRequiresSessionState

  Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    If Me.Page.IsPostBack = False Then

      Common.QuerySessionStatus(Page.Request.Url.AbsolutePath)

      litHead.Text = System.Environment.NewLine() & Common.ReturnCSSStyling()

      If SecurityAdmin.QueryIfSecurityAdminRole("PS User Accounts") = False Then
        ' Passing True ends the response, so non-admins get none of the page.
        Response.Redirect("/error/nonsecurityadmin.aspx", True)
      End If

    End If
  End Sub

  Protected Sub ContinueButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ContinueButton.Click
    Response.Redirect("default.aspx")
  End Sub

End Class
