' Stand-in for the hospital system's sign-in, which is not part of this project. It checks no
' password: it puts the four values that the settings page reads (HoCode, UserCode, UserName,
' OutletCode) from the request into the session and sends the browser on to the page. Served at
' /Login.aspx, where GenFunction.CheckSession sends a request with no signed-in user.

Public Class SignInStandIn
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim keys As String() = {"HoCode", "UserCode", "UserName", "OutletCode"}
        If String.IsNullOrEmpty(context.Request("UserCode")) Then
            ' No values given: a form that asks for them.
            context.Response.ContentType = "text/html"
            context.Response.Write("<html><body><form method=""post"">")
            For Each key As String In keys
                context.Response.Write(key & " <input name=""" & key & """ /> ")
            Next
            context.Response.Write("<input type=""submit"" value=""Sign in"" /></form></body></html>")
            Return
        End If
        For Each key As String In keys
            context.Session(key) = context.Request(key)
        Next
        context.Response.Redirect("~/NS/NSSettings.aspx", False)
    End Sub
End Class
