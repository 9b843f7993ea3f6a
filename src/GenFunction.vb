''' <summary>
''' Shared helpers of the pages: the session check, the error log and client scripts.
''' </summary>
Public Class GenFunction
    Private Shared ReadOnly LogLock As New Object

    ''' <summary>
    ''' With no signed-in user in the session, sends the browser to the sign-in page and ends the
    ''' request.
    ''' </summary>
    Public Sub CheckSession()
        Dim context As HttpContext = HttpContext.Current
        If context.Session("UserCode") Is Nothing Then
            context.Response.Redirect("~/Login.aspx", True)
        End If
    End Sub

    ''' <summary>
    ''' Appends a dated entry with the message, the two notes and the exception to ErrorLog.txt in
    ''' App_Data (the AppDomain's "DataDirectory").
    ''' </summary>
    Public Sub AddToLogFile(message As String, ex As Exception, note1 As String, note2 As String)
        Dim logPath As String = Path.Combine(CStr(AppDomain.CurrentDomain.GetData("DataDirectory")), "ErrorLog.txt")
        Dim entry As String = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & message & " " & note1 & " " & note2 & Environment.NewLine & Convert.ToString(ex) & Environment.NewLine
        SyncLock LogLock
            File.AppendAllText(logPath, entry)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Registers the script with the page's ScriptManager, so that it runs in the browser after a
    ''' full or a partial postback. A script without its own script tags is wrapped in them.
    ''' </summary>
    Public Sub RunScript(page As Page, script As String, hasScriptTags As Boolean)
        ScriptManager.RegisterStartupScript(page, page.GetType(), script, script, Not hasScriptTags)
    End Sub
End Class
