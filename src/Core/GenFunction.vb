Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>
    ''' Helpers shared by the CAS pages: the error log, client scripts, the signed-in session and
    ''' date input.
    ''' </summary>
    Public Class GenFunction

        ''' <summary>
        ''' Appends the message and the exception to the day's log file in the site's Logs folder
        ''' (Logs\ErrorLog_yyyyMMdd.log). strModule and strUser are written when given.
        ''' </summary>
        Public Sub AddToLogFile(ByVal strMessage As String, ByVal ex As Exception, ByVal strModule As String, ByVal strUser As String)
            Dim strFolder As String = IO.Path.Combine(HttpRuntime.AppDomainAppPath, "Logs")
            Dim strLine As New System.Text.StringBuilder()
            strLine.Append(DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture))
            If strModule <> "" Then strLine.Append(" [" & strModule & "]")
            If strUser <> "" Then strLine.Append(" (" & strUser & ")")
            strLine.AppendLine(" " & strMessage)
            If ex IsNot Nothing Then strLine.AppendLine(ex.ToString())
            SyncLock GetType(GenFunction)
                IO.Directory.CreateDirectory(strFolder)
                IO.File.AppendAllText(IO.Path.Combine(strFolder, "ErrorLog_" & DateTime.Now.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture) & ".log"), strLine.ToString())
            End SyncLock
        End Sub

        ''' <summary>
        ''' Registers the script with the page's ScriptManager, in its own script block, so it also
        ''' runs after a partial postback. With addDocumentReady it waits for the document to load.
        ''' </summary>
        Public Sub RunScript(ByVal objPage As Page, ByVal strScript As String, ByVal addDocumentReady As Boolean)
            If addDocumentReady Then
                strScript = "$(document).ready(function() {   " & strScript & "});"
            End If
            ScriptManager.RegisterClientScriptBlock(objPage, objPage.GetType(), Guid.NewGuid().ToString("N"), strScript, True)
        End Sub

        ''' <summary>
        ''' Sends a visitor who has not signed in to the sign-in page (appSettings "LoginPage"),
        ''' which brings the user back to this address afterwards.
        ''' </summary>
        Public Sub CheckSession()
            Dim objContext As HttpContext = HttpContext.Current
            If objContext.Session Is Nothing OrElse objContext.Session("UserCode") Is Nothing Then
                Dim strLogin As String = VirtualPathUtility.ToAbsolute(System.Configuration.ConfigurationManager.AppSettings("LoginPage"))
                objContext.Response.Redirect(strLogin & "?ReturnUrl=" & HttpUtility.UrlEncode(objContext.Request.RawUrl), True)
            End If
        End Sub

        ''' <summary>Reads strText in the given format; False, and dtResult untouched, when it does not fit.</summary>
        Public Function ConvertToDate(ByVal strText As String, ByRef dtResult As Date, ByVal strFormat As String) As Boolean
            Dim dtParsed As Date
            If Date.TryParseExact(Trim(strText), strFormat, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dtParsed) Then
                dtResult = dtParsed
                Return True
            End If
            Return False
        End Function
    End Class
End Namespace
