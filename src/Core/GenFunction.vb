Imports System.Globalization
Imports System.IO
Imports System.Web
Imports System.Web.UI

Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>
    ''' Shared helpers of the pages: the session check, the log file, client scripts and dates.
    ''' </summary>
    Public Class GenFunction

        ''' <summary>
        ''' The application's sign-in page. It gets the page's URL to come back to.
        ''' </summary>
        Private Const SignInUrl As String = "~/Login.aspx"

        ''' <summary>
        ''' The log file, under the site's root.
        ''' </summary>
        Private Const LogFile As String = "~/App_Data/ErrorLog.txt"

        ''' <summary>
        ''' Sends the browser to the sign-in page when no user is signed in.
        ''' </summary>
        Public Sub CheckSession()
            Dim context As HttpContext = HttpContext.Current
            If Convert.ToString(context.Session("UserName")) = "" Then
                context.Response.Redirect(SignInUrl & "?ReturnUrl=" & HttpUtility.UrlEncode(context.Request.RawUrl))
            End If
        End Sub

        ''' <summary>
        ''' Appends the message and the exception, with the time, to the site's log file.
        ''' </summary>
        Public Sub AddToLogFile(ByVal sMessage As String, ByVal ex As Exception, ByVal sModule As String, ByVal sUser As String)
            Dim sPath As String = HttpContext.Current.Server.MapPath(LogFile)
            Directory.CreateDirectory(Path.GetDirectoryName(sPath))
            File.AppendAllText(sPath, DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & " " & sModule & " " & sUser & " " & sMessage & vbCrLf & Convert.ToString(ex) & vbCrLf)
        End Sub

        ''' <summary>
        ''' Registers a client script on the page, wrapped in document ready when addScriptTag is set.
        ''' Each call gets a key of its own, so several scripts in one request all run.
        ''' </summary>
        Public Sub RunScript(ByVal objPage As Page, ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
            If addScriptTag Then
                Script = "$(document).ready(function() {   " + Script + "});"
            End If
            ScriptManager.RegisterClientScriptBlock(objPage, objPage.GetType(), Guid.NewGuid().ToString(), Script, True)
        End Sub

        ''' <summary>
        ''' Parses the text with exactly that pattern. dtResult is set only when it succeeds.
        ''' </summary>
        Public Function ConvertToDate(ByVal sDate As String, ByRef dtResult As Date, ByVal sPattern As String) As Boolean
            Dim dtParsed As Date
            If Not Date.TryParseExact(sDate, sPattern, CultureInfo.InvariantCulture, DateTimeStyles.None, dtParsed) Then
                Return False
            End If
            dtResult = dtParsed
            Return True
        End Function

        Public Function GetDateString(ByVal dtDate As Date, ByVal sPattern As String) As String
            Return dtDate.ToString(sPattern, CultureInfo.InvariantCulture)
        End Function

    End Class

End Namespace
