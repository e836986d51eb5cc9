' STAND-IN: the patient portal's sign-in page (~/PP/Login.aspx, mapped in src/web.config) is not part of these
' files. This small handler takes its place so that the Future Appointments page can be reached: it signs a
' portal user in through PortalUserBLL.ValidateAndInsertUser and leaves in the session what the page reads.
Imports System.Web
Imports System.Web.SessionState
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain

Public Class PortalLogin
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim strMessage As String = ""
        If context.Request.HttpMethod = "POST" Then
            Dim strUserName As String = context.Request.Form("UserName")
            Dim strPassword As String = context.Request.Form("Password")
            Dim objUser As PortalUserDto = New PortalUserBLL().ValidateAndInsertUser(strUserName, strPassword)
            context.Session.Clear()
            If objUser.PunCode = 0 Then
                strMessage = "Invalid user name or password"
            Else
                context.Session("PortalUserCode") = objUser.PunCode
                context.Session("PortalUserName") = objUser.UserName
                context.Session("PortalPatient") = objUser.PatientNo
                context.Session("PortalDispName") = objUser.DisplayName
                context.Session("Balance") = objUser.Balance
                context.Session("Uname") = strUserName
                context.Session("Pwd") = strPassword
                context.Session("PortalUser") = objUser.UserName
                context.Session("HoCode") = New HospitalBLL().Retrieve(New Criteria()).ElementAtOrDefault(0).HospitalCode
                context.Session("CentralHospital") = If(context.Request.Form("CentralHospital") = "Y", "Y", "N")
                context.Response.Redirect("FutureAppointments.aspx", False)
                Return
            End If
        End If
        context.Response.ContentType = "text/html"
        context.Response.Write("<!DOCTYPE html><html><head><title>Portal sign-in</title></head><body><form method=""post"">" &
                               "<p>" & HttpUtility.HtmlEncode(strMessage) & "</p>" &
                               "<p><label>User name <input name=""UserName"" /></label></p>" &
                               "<p><label>Password <input name=""Password"" type=""password"" /></label></p>" &
                               "<p><label><input name=""CentralHospital"" type=""checkbox"" value=""Y"" /> Central hospital</label></p>" &
                               "<p><input type=""submit"" value=""Sign in"" /></p></form></body></html>")
    End Sub
End Class
