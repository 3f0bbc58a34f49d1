' Builds this page's controls in code. FrameworkInitialize calls __BuildControlTree, which adds
' the html head and a form holding a script manager and an Ajax panel, using nested builder
' functions. Each builder stores its control in the matching base-class field before returning it.
' Literal markup is placed between controls with IParserAccessor.AddParsedSubObject, so the order
' of those calls is the order of the rendered HTML. The shared file-dependency list is built on
' the first construction and reused after that, and the success message is written by a render
' delegate.
Imports System.Web.UI

Namespace ASP
    Public Class admin_users_importsuccess_aspx
        Inherits Global.admin_users_importsuccess

        ''' <summary>
        ''' Shared by all instances: the first constructor run sets __fileDependencies and then this
        ''' flag, so later constructions skip that setup.
        ''' </summary>
        Private Shared __initialized As Boolean
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            ' Set on every instance, before the one-time dependency setup below.
            Me.AppRelativeVirtualPath = "~/admin/users/importsuccess.aspx"
            If Not __initialized Then
                Dim dependencies(1) As String
                dependencies(0) = "~/admin/users/importsuccess.aspx"
                dependencies(1) = "~/admin/users/importsuccess.aspx.vb"
                ' Wraps the markup and code-behind paths into the form that
                ' AddWrappedFileDependencies takes in FrameworkInitialize.
                __fileDependencies = GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
        End Sub

        ''' <summary>
        ''' Returning False turns off name-based event wiring, so Page_Load and ContinueButton_Click
        ''' run only through their Handles clauses in the code-behind.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Function __BuildControlStylesheetLink() As System.Web.UI.HtmlControls.HtmlLink
            Dim link As New System.Web.UI.HtmlControls.HtmlLink()
            link.Href = "~/App_Themes/stylesheet-8000.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlTitle() As System.Web.UI.HtmlControls.HtmlTitle
            Return New System.Web.UI.HtmlControls.HtmlTitle()
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllitHead() As System.Web.UI.WebControls.Literal
            Dim literal As New System.Web.UI.WebControls.Literal()
            ' Assigning the base-class field lets Page_Load set this literal's Text to the CSS
            ' styling.
            litHead = literal
            literal.ID = "litHead"
            Return literal
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlHead1() As System.Web.UI.HtmlControls.HtmlHead
            Dim head As New System.Web.UI.HtmlControls.HtmlHead("head")
            Head1 = head
            head.ID = "Head1"
            ' Children go into the head in this order: stylesheet link, script tags, title, then
            ' litHead. Styling that Page_Load writes into litHead therefore comes after the
            ' scripts and the title.
            Dim link As System.Web.UI.HtmlControls.HtmlLink = __BuildControlStylesheetLink()
            Dim parser As IParserAccessor = head
            parser.AddParsedSubObject(link)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<script type=""text/javascript"" src=""/App_JScript/jquery-1.9.1.min.js""></script>" & vbCrLf & "<script type=""text/javascript"" src=""/App_JScript/cs_library-8136.min.js""></script>" & vbCrLf))
            Dim title As System.Web.UI.HtmlControls.HtmlTitle = __BuildControlTitle()
            parser.AddParsedSubObject(title)
            Dim literal As System.Web.UI.WebControls.Literal = __BuildControllitHead()
            parser.AddParsedSubObject(literal)
            Return head
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlRadScriptManager1() As Telerik.Web.UI.RadScriptManager
            Dim manager As New Telerik.Web.UI.RadScriptManager()
            RadScriptManager1 = manager
            manager.ID = "RadScriptManager1"
            ' The timeout is in seconds, so asynchronous postbacks through this manager may run
            ' for up to an hour.
            manager.AsyncPostBackTimeout = 3600
            Return manager
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlImage2() As System.Web.UI.WebControls.Image
            Dim image As New System.Web.UI.WebControls.Image()
            Image2 = image
            ' The theme's stylesheet skin is applied before the properties below are set, so the
            ' explicit values override any skinned ones.
            image.ApplyStyleSheetSkin(Me)
            image.ID = "Image2"
            image.ImageUrl = "~/images/black-user-accounts-16.png"
            image.ImageAlign = System.Web.UI.WebControls.ImageAlign.Baseline
            Return image
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlContinueButton() As System.Web.UI.WebControls.LinkButton
            Dim button As New System.Web.UI.WebControls.LinkButton()
            ContinueButton = button
            button.ApplyStyleSheetSkin(Me)
            button.ID = "ContinueButton"
            button.CssClass = "stLink2"
            button.Text = "Continue"
            ' Clicking Continue posts back without running page validators.
            button.CausesValidation = False
            Return button
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlRadCodeBlock1() As Telerik.Web.UI.RadCodeBlock
            Dim codeBlock As New Telerik.Web.UI.RadCodeBlock()
            RadCodeBlock1 = codeBlock
            codeBlock.ID = "RadCodeBlock1"
            ' The button becomes the code block's first child. The render delegate below reaches
            ' it by index 0, so inserting another child ahead of it would make the delegate render
            ' the wrong control.
            Dim button As System.Web.UI.WebControls.LinkButton = __BuildControlContinueButton()
            Dim parser As IParserAccessor = codeBlock
            parser.AddParsedSubObject(button)
            ' With a render delegate set, the panel's output comes from __RenderRadCodeBlock1
            ' rather than from the normal child-rendering loop.
            codeBlock.SetRenderMethodDelegate(New RenderMethod(AddressOf __RenderRadCodeBlock1))
            Return codeBlock
        End Function

        ''' <summary>
        ''' Writes the message text around the Continue button, putting the Successes query-string
        ''' value inside the quotes.
        ''' </summary>
        Private Sub __RenderRadCodeBlock1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            __w.Write(vbCrLf & "        Please note that all '")
            ' HTML-encoding the query value makes markup placed in the URL display as text instead
            ' of being interpreted by the browser.
            __w.Write(System.Web.HttpUtility.HtmlEncode(Request.QueryString("Successes")))
            __w.Write("' records were successfully added to Passwordstate. <br /><br />" & vbCrLf & "        To return to User Accounts, please click on the 'Continue' button.<br /><br /><br /><br />" & vbCrLf & "        ")
            ' Controls(0) is the ContinueButton added in __BuildControlRadCodeBlock1. Rendering it
            ' here places it after the message text.
            parameterContainer.Controls(0).RenderControl(__w)
            __w.Write(vbCrLf & vbCrLf & "        ")
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlMainPanel() As Telerik.Web.UI.RadAjaxPanel
            Dim panel As New Telerik.Web.UI.RadAjaxPanel()
            MainPanel = panel
            panel.ApplyStyleSheetSkin(Me)
            panel.ID = "MainPanel"
            ' Width and height are both 100% of the containing element.
            panel.Width = New System.Web.UI.WebControls.Unit(100.0R, System.Web.UI.WebControls.UnitType.Percentage)
            panel.Height = New System.Web.UI.WebControls.Unit(100.0R, System.Web.UI.WebControls.UnitType.Percentage)
            panel.CssClass = "mainPanel"
            Dim parser As IParserAccessor = panel
            ' Opens the page containers and title div. They are closed by the literal added after
            ' the code block, so the two literals must stay paired.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        <div id=""innerPageContainer"" class=""innerPageContainer"" style=""overflow: visible;"">" & vbCrLf & "            <div id=""paddingContainer"" class=""paddingContainer"">" & vbCrLf & "         <div class=""title"">"))
            Dim image As System.Web.UI.WebControls.Image = __BuildControlImage2()
            parser.AddParsedSubObject(image)
            parser.AddParsedSubObject(New LiteralControl("&nbsp;Import Successful</div> " & vbCrLf & "    <div class=""line"" style=""width: 180px;""></div>  " & vbCrLf & "        <table border=""0"" cellpadding=""0"" cellspacing=""0"">" & vbCrLf & "      <tr>" & vbCrLf & "        <td>" & vbCrLf & "        "))
            Dim codeBlock As Telerik.Web.UI.RadCodeBlock = __BuildControlRadCodeBlock1()
            parser.AddParsedSubObject(codeBlock)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        <br /></td>" & vbCrLf & "      </tr>" & vbCrLf & "      </table>" & vbCrLf & "      </div>" & vbCrLf & "            </div>" & vbCrLf & "        "))
            Return panel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlform1() As System.Web.UI.HtmlControls.HtmlForm
            Dim form As New System.Web.UI.HtmlControls.HtmlForm()
            ' Stores the form in the base-class field before its children are added.
            form1 = form
            form.ID = "form1"
            Dim parser As IParserAccessor = form
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            ' The script manager is added to the form before the Ajax panel it serves.
            Dim manager As Telerik.Web.UI.RadScriptManager = __BuildControlRadScriptManager1()
            parser.AddParsedSubObject(manager)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "     <div id=""outerPageContainer"" class=""outerPageContainer"" style=""overflow: auto;"">" & vbCrLf & "        "))
            Dim panel As Telerik.Web.UI.RadAjaxPanel = __BuildControlMainPanel()
            parser.AddParsedSubObject(panel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "     </div>" & vbCrLf & "    "))
            Return form
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As admin_users_importsuccess_aspx)
            ' View state is always encrypted for this page. This is set before culture
            ' initialization and before any child is added.
            __ctrl.ViewStateEncryptionMode = ViewStateEncryptionMode.Always
            InitializeCulture()
            Dim parser As IParserAccessor = __ctrl
            ' The root markup and the head are added first, then the body and form, matching the
            ' document order.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html>" & vbCrLf & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            Dim head As System.Web.UI.HtmlControls.HtmlHead = __BuildControlHead1()
            parser.AddParsedSubObject(head)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
            Dim form As System.Web.UI.HtmlControls.HtmlForm = __BuildControlform1()
            parser.AddParsedSubObject(form)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>"))
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            ' Order matters: the base initialization runs first, then the control tree is built,
            ' then the file dependencies are registered. Input validation is switched on last, so
            ' later reads of request collections such as the query string are checked.
            MyBase.FrameworkInitialize()
            __BuildControlTree(Me)
            AddWrappedFileDependencies(__fileDependencies)
            Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            ' Returns a fixed constant, so every instance reports the same type hash.
            Return 515145849
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            ' Passes the request straight to the base page's processing.
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
