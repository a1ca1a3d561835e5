' Stand-in for the hospital system's sign-in. The real system signs the user in and fills the
' session before the insurance pages open; this plain page, served by the site at /SignIn.aspx
' (appSettings LoginPage), takes a sample user's code, reads that user from the database, fills
' Session UserCode, UserName and hoCode, and returns to the page that sent the user here.
' It checks no password: it exists so that the page can run here.
Namespace Stubs
    Public Class SignIn
        Implements IHttpHandler, System.Web.SessionState.IRequiresSessionState

        Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
            Get
                Return True
            End Get
        End Property

        Public Sub ProcessRequest(ByVal objContext As HttpContext) Implements IHttpHandler.ProcessRequest
            Dim strReturnUrl As String = objContext.Request("ReturnUrl")
            If String.IsNullOrEmpty(strReturnUrl) OrElse Not strReturnUrl.StartsWith("/") OrElse strReturnUrl.StartsWith("//") Then
                strReturnUrl = ""
            End If
            Dim strMessage As String = ""
            Using objDb As New ClassDbFunctions()
                If objContext.Request.HttpMethod = "POST" Then
                    Dim strUserCode As String = Trim(objContext.Request.Form("UserCode"))
                    Dim dtUser As DataTable = objDb.GetDataTable("SELECT us_code, usc_name, ho_code FROM users WHERE us_code = @code",
                                                                 ClassDbFunctions.Param("code", strUserCode))
                    If dtUser.Rows.Count = 1 Then
                        objContext.Session("UserCode") = dtUser.Rows(0)("us_code").ToString()
                        objContext.Session("UserName") = dtUser.Rows(0)("usc_name").ToString()
                        objContext.Session("hoCode") = dtUser.Rows(0)("ho_code").ToString()
                        If strReturnUrl <> "" Then
                            objContext.Response.Redirect(strReturnUrl, False)
                            Return
                        End If
                        strMessage = "Signed in as " & dtUser.Rows(0)("usc_name").ToString() & "."
                    Else
                        strMessage = "No user " & strUserCode & "."
                    End If
                End If
                Dim strPage As New System.Text.StringBuilder()
                strPage.Append("<!DOCTYPE html><html><head><title>Sign in</title></head><body><h3>Sign in (stand-in)</h3>")
                strPage.Append("<p>" & HttpUtility.HtmlEncode(strMessage) & "</p><form method=""post"">")
                strPage.Append("<input type=""hidden"" name=""ReturnUrl"" value=""" & HttpUtility.HtmlAttributeEncode(strReturnUrl) & """ />")
                strPage.Append("User code <input name=""UserCode"" autofocus /> <input type=""submit"" value=""Sign in"" /></form><p>Sample users:</p><ul>")
                For Each drUser As DataRow In objDb.GetDataTable("SELECT us_code, usc_name FROM users ORDER BY us_code").Rows
                    strPage.Append("<li>" & HttpUtility.HtmlEncode(drUser("us_code").ToString() & " - " & drUser("usc_name").ToString()) & "</li>")
                Next
                strPage.Append("</ul></body></html>")
                objContext.Response.ContentType = "text/html"
                objContext.Response.Write(strPage.ToString())
            End Using
        End Sub
    End Class
End Namespace
