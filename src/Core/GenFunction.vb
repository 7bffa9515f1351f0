Imports System.Configuration
Imports System.Globalization
Imports System.IO

Namespace Cylaza.Sysatro.CAS.Core
    ''' <summary>The page helpers: session check, browser scripts, the log file and date parsing.</summary>
    Public Class GenFunction
        Private Const SignInUrl As String = "~/Login.aspx"

        ''' <summary>Sends a request with no signed-in user to the sign-in page and ends it.</summary>
        Public Sub CheckSession()
            Dim context As HttpContext = HttpContext.Current
            If context.Session Is Nothing OrElse context.Session("UserCode") Is Nothing Then
                context.Response.Redirect(SignInUrl, True)
            End If
        End Sub

        ''' <summary>
        ''' Makes the script run in the browser when the response arrives, after full and partial
        ''' postbacks alike; the scripts of one response run in call order.
        ''' </summary>
        Public Sub RunScript(page As Page, script As String, flag As Boolean)
            Dim count As Integer = CInt(If(page.Items("RunScriptCount"), 0)) + 1
            page.Items("RunScriptCount") = count
            ScriptManager.RegisterStartupScript(page, page.GetType(), "RunScript" & count, script, True)
        End Sub

        ''' <summary>Appends the message and the exception to the log file in the LogFolder setting's folder.</summary>
        Public Sub AddToLogFile(message As String, ex As Exception, detail1 As String, detail2 As String)
            Dim folder As String = HttpContext.Current.Server.MapPath(ConfigurationManager.AppSettings("LogFolder"))
            Directory.CreateDirectory(folder)
            File.AppendAllText(Path.Combine(folder, "Error.log"),
                               DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & " " &
                               message & " " & detail1 & " " & detail2 & Environment.NewLine &
                               If(ex Is Nothing, "", ex.ToString() & Environment.NewLine))
        End Sub

        ''' <summary>Parses the text exactly in the format, in the invariant culture.</summary>
        Public Function ConvertToDate(text As String, ByRef value As DateTime, format As String) As Boolean
            Return DateTime.TryParseExact(text, format, CultureInfo.InvariantCulture, DateTimeStyles.None, value)
        End Function
    End Class
End Namespace
