''' <summary>
''' Stand-in for the hospital system's sign-in service, not part of the product: /stubs/Login.ashx?user=NAME
''' signs NAME in for this session, with no password, and opens the OT Booking Status Report.
''' </summary>
Public Class Login
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(context As HttpContext) Implements IHttpHandler.ProcessRequest
        context.Session("UserName") = context.Request.QueryString("user")
        context.Response.Redirect("~/Theatre/OTBookingStatusReport.aspx")
    End Sub
End Class
