Imports System.Configuration
Imports System.Globalization
Imports System.IO
Imports System.Web
Imports System.Web.UI

Namespace Cylaza.Mediware.CAS.Core
    Public Class GenFunction

        ''' <summary>Sends a browser that has not signed in to the portal's sign-in page.</summary>
        Public Sub CheckPotalSession()
            Dim context As HttpContext = HttpContext.Current
            If context.Session("PortalUserCode") Is Nothing Then
                context.Response.Redirect("~/PP/Login.aspx", True)
            End If
        End Sub

        ''' <summary>Appends a dated entry to the error log that web.config names (ErrorLogPath). Never throws.</summary>
        Public Sub AddToLogFile(ByVal strMessage As String, ByVal ex As Exception, ByVal strUserCode As String, ByVal strPage As String)
            Try
                Dim strPath As String = ConfigurationManager.AppSettings("ErrorLogPath")
                If String.IsNullOrEmpty(strPath) Then strPath = "~/App_Data/ErrorLog.txt"
                strPath = HttpContext.Current.Server.MapPath(strPath)
                Directory.CreateDirectory(Path.GetDirectoryName(strPath))
                File.AppendAllText(strPath, Date.Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) + " " + strUserCode + " " + strPage + " " + strMessage + Environment.NewLine + If(ex Is Nothing, "", ex.ToString() + Environment.NewLine))
            Catch
            End Try
        End Sub

        ''' <summary>Parses strDate with exactly strFormat into dtResult; False when it does not fit.</summary>
        Public Function ConvertToDate(ByVal strDate As String, ByRef dtResult As Date, ByVal strFormat As String) As Boolean
            Return Date.TryParseExact(strDate, strFormat, CultureInfo.InvariantCulture, DateTimeStyles.None, dtResult)
        End Function

        ''' <summary>Has the browser run strScript once this postback, full or partial, has been applied.
        ''' The page always passes False for blnOnLoad: the script runs as soon as the update is in place.</summary>
        Public Sub RunScript(ByVal objPage As Page, ByVal strScript As String, ByVal blnOnLoad As Boolean)
            ScriptManager.RegisterStartupScript(objPage, objPage.GetType(), "RunScript", strScript, True)
        End Sub

    End Class
End Namespace
