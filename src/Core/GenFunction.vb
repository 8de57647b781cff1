Imports System.Configuration
Imports System.Globalization
Imports System.IO
Imports System.Web

Namespace Cylaza.Mediware.CAS.Core

    Public Class GenFunction

        ''' <summary>
        ''' Sends the browser to the hospital system's sign-in page unless the session holds a
        ''' signed-in user.
        ''' </summary>
        Public Sub CheckSession()
            If HttpContext.Current.Session("UserName") Is Nothing Then
                HttpContext.Current.Response.Redirect("~/Login.aspx", True)
            End If
        End Sub

        ''' <summary>
        ''' Appends the message and the exception to the log file of the LogFile setting.
        ''' </summary>
        Public Sub AddToLogFile(ByVal sMessage As String, ByVal ex As Exception, ByVal sFormName As String, ByVal sUserName As String)
            File.AppendAllText(ConfigurationManager.AppSettings("LogFile"),
                               Date.Now.ToString("dd/MM/yyyy HH:mm:ss") & " " & sFormName & " " & sUserName & " " & sMessage & Environment.NewLine & ex.ToString() & Environment.NewLine)
        End Sub

        ''' <summary>
        ''' True, with dDate set, when sDate parses in sFormat.
        ''' </summary>
        Public Function ConvertToDate(ByVal sDate As String, ByRef dDate As Date, ByVal sFormat As String) As Boolean
            Return Date.TryParseExact(sDate, sFormat, CultureInfo.InvariantCulture, DateTimeStyles.None, dDate)
        End Function

    End Class

End Namespace
