' Sign-in stand-in: the larger program signs users in and fills the session. This handler,
' registered in web.config for Login.aspx, copies the query values HoCode and OutletCode into
' the session and opens the theatre calendar.
Imports System.Web
Imports System.Web.SessionState

Public Class LoginStandIn
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim hoCode As String = context.Request.QueryString("HoCode")
        Dim outletCode As String = context.Request.QueryString("OutletCode")
        If hoCode Is Nothing AndAlso outletCode Is Nothing Then
            context.Response.ContentType = "text/plain"
            context.Response.Write("Sign-in stand-in: give HoCode and OutletCode in the query string.")
            Return
        End If
        If hoCode IsNot Nothing Then context.Session("HoCode") = hoCode
        If outletCode IsNot Nothing Then context.Session("OutletCode") = outletCode
        context.Response.Redirect("~/Theatre/TheatreCalendarView.aspx", False)
    End Sub
End Class
