Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' Helpers shared by the pages: the session check, the error log and scripts for the browser.
    ''' </summary>
    Public Class GenFunction
        ''' <summary>
        ''' Throws when the session holds no signed-in user.
        ''' </summary>
        Public Sub CheckSession()
            If String.IsNullOrEmpty(HttpContext.Current.Session("UserName")) Then
                Throw New UnauthorizedAccessException("No user is signed in.")
            End If
        End Sub

        ''' <summary>
        ''' Appends an entry to the log file that Web.config names under LogFile (relative to the
        ''' site's root), creating its folder.
        ''' </summary>
        Public Sub AddToLogFile(message As String, ex As Exception, info1 As String, info2 As String)
            Dim path = IO.Path.Combine(HttpRuntime.AppDomainAppPath, ConfigurationManager.AppSettings("LogFile"))
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
            Dim entry = Date.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & message & vbLf & ex.GetType().FullName & vbLf & ex.StackTrace & vbLf
            For Each info In {info1, info2}
                If info <> "" Then entry &= info & vbLf
            Next
            IO.File.AppendAllText(path, entry & vbLf)
        End Sub

        ''' <summary>
        ''' Registers the script to run when the page has loaded in the browser. hasScriptTags tells
        ''' that the script carries its own script tags; otherwise they are added.
        ''' </summary>
        Public Sub RunScript(page As Page, script As String, hasScriptTags As Boolean)
            page.ClientScript.RegisterStartupScript(page.GetType(), script, script, Not hasScriptTags)
        End Sub
    End Class
End Namespace
