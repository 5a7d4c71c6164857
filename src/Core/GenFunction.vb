Namespace Cylaza.Sysatro.CAS.Core

    ''' <summary>
    ''' Functions that the records system's pages share: the session check, scripts for the browser and
    ''' the error log.
    ''' </summary>
    Public Class GenFunction

        ''' <summary>
        ''' Sends a request that has no signed-in user to the sign-in page (the SignInUrl setting), which
        ''' returns to this page afterwards, and stops the request.
        ''' </summary>
        Public Sub CheckSession()
            Dim context As HttpContext = HttpContext.Current
            If context.Session("UserCode") Is Nothing Then
                Dim signIn As String = VirtualPathUtility.ToAbsolute(ConfigurationManager.AppSettings("SignInUrl"))
                context.Response.Redirect(signIn & "?ReturnUrl=" & HttpUtility.UrlEncode(context.Request.RawUrl), True)
            End If
        End Sub

        ''' <summary>
        ''' Runs the script in the browser after this response, a full load or an UpdatePanel postback
        ''' alike. Each call's script runs. With onReady the script waits until the document is ready,
        ''' as a page's load script must.
        ''' </summary>
        Public Sub RunScript(page As Page, script As String, onReady As Boolean)
            If onReady Then script = "$(function () { " & script & " });"
            ScriptManager.RegisterStartupScript(page, page.GetType(), Guid.NewGuid().ToString(), script, True)
        End Sub

        ''' <summary>
        ''' Appends the message and the exception to the log file that the LogFile setting names.
        ''' </summary>
        Public Sub AddToLogFile(message As String, ex As Exception, userCode As String, formName As String)
            Dim logFile As String = Hosting.HostingEnvironment.MapPath(ConfigurationManager.AppSettings("LogFile"))
            Directory.CreateDirectory(Path.GetDirectoryName(logFile))
            File.AppendAllText(logFile, String.Format("{0:yyyy-MM-dd HH:mm:ss} {1} {2} {3}{4}{5}{4}{4}",
                                                      Now, userCode, formName, message, Environment.NewLine, ex))
        End Sub

    End Class

End Namespace
