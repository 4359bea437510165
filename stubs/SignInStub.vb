' Stand-in for the hospital system's sign-in, which is not part of this code. Signing in there puts
' the user's code and head office code into the session; this handler does the same with the codes
' it is given, then sends the browser on to ReturnUrl (by default the entry form). Registered in
' src/Web.config as ~/SignIn.axd.
Imports System.Web
Imports System.Web.SessionState

Public Class SignInStub
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        context.Session("UserCode") = context.Request("UserCode")
        context.Session("HoCode") = context.Request("HoCode")
        context.Response.Redirect(If(context.Request("ReturnUrl"), "~/BloodBank/EnterComponentWiseDetails.aspx"))
    End Sub
End Class
