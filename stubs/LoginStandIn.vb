Imports Cylaza.Sysatro.CAS.Core

''' <summary>
''' Stand-in for the larger program's sign-in page (~/Login.aspx), which is not part of this screen.
''' It asks only for a user name, stores it in the session where GenFunction.CheckSession looks for
''' the signed-in user, and returns to ReturnUrl. An empty name shows the form again.
''' </summary>
Public Class LoginStandIn
    Implements IHttpHandler, System.Web.SessionState.IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim strUser As String = Trim(context.Request.Form("txtUser"))
        If strUser <> "" Then
            context.Session(GenFunction.SessionUserKey) = strUser
            context.Response.Redirect(If(context.Request.QueryString("ReturnUrl"), "~/MRD/MRDReleasePatient.aspx"))
            Return
        End If
        context.Response.ContentType = "text/html"
        context.Response.Write("<html><head><title>Sign in (stand-in)</title></head><body><form method=""post"">" &
            "<label>User name <input type=""text"" name=""txtUser"" id=""txtUser"" /></label> " &
            "<input type=""submit"" id=""btSignIn"" value=""Sign in"" /></form></body></html>")
    End Sub
End Class
