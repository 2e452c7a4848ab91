''' <summary>
''' Helpers shared by the pages: session check, scripts, dates and the error log.
''' </summary>
Public Class GenFunction

    ''' <summary>
    ''' Sends a request without a signed-in user to the sign-in page (appSettings SignInUrl).
    ''' </summary>
    Public Sub CheckSession()
        Dim context As HttpContext = HttpContext.Current
        If context.Session("UserCode") Is Nothing Then
            context.Response.Redirect(Configuration.ConfigurationManager.AppSettings("SignInUrl"))
        End If
    End Sub

    ''' <summary>
    ''' Runs the script in the browser once the page is loaded, also after an UpdatePanel's
    ''' async postback. The same script registered twice runs once.
    ''' </summary>
    Public Sub RunScript(ByVal page As Page, ByVal script As String, ByVal addScriptTags As Boolean)
        ScriptManager.RegisterStartupScript(page, page.GetType(), script, script, addScriptTags)
    End Sub

    ''' <summary>
    ''' False when the text is not a date in exactly that format.
    ''' </summary>
    Public Function ConvertToDate(ByVal text As String, ByRef result As Date, ByVal format As String) As Boolean
        Return Date.TryParseExact(text, format, CultureInfo.InvariantCulture, DateTimeStyles.None, result)
    End Function

    Public Function GetDateString(ByVal value As Date, ByVal format As String) As String
        Return value.ToString(format, CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Appends the message and the exception to App_Data/ErrorLog.txt.
    ''' </summary>
    Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal userCode As String, ByVal formName As String)
        Dim folder As String = HttpRuntime.AppDomainAppPath & "App_Data"
        IO.Directory.CreateDirectory(folder)
        IO.File.AppendAllText(IO.Path.Combine(folder, "ErrorLog.txt"), String.Join(" | ", Date.Now.ToString("s"), message, userCode, formName, ex.ToString()) & Environment.NewLine)
    End Sub

End Class
