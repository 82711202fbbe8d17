Imports System.Globalization
Imports System.IO

Namespace Cylaza.Sysatro.CAS.Core
    ''' <summary>
    ''' General functions shared by the screens: the sign-in check, the error log and date parsing.
    ''' </summary>
    Public Class GenFunction
        ''' <summary>
        ''' The session key under which the sign-in page stores the signed-in user.
        ''' </summary>
        Public Const SessionUserKey As String = "UserID"
        Private Shared ReadOnly objLogLock As New Object

        ''' <summary>
        ''' Sends a request with no signed-in user to the sign-in page, which returns to this page.
        ''' </summary>
        Public Sub CheckSession()
            Dim objContext As HttpContext = HttpContext.Current
            If objContext.Session(SessionUserKey) Is Nothing Then
                objContext.Response.Redirect("~/Login.aspx?ReturnUrl=" & HttpUtility.UrlEncode(objContext.Request.RawUrl))
            End If
        End Sub

        ''' <summary>
        ''' Appends one line to App_Data/ErrorLog.txt: the time, the message, the two strings and the exception.
        ''' </summary>
        Public Sub AddToLogFile(ByVal strMessage As String, ByVal ex As Exception, ByVal strModule As String, ByVal strUser As String)
            Dim strFolder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "App_Data")
            Dim strLine As String = String.Join(" | ", Now.ToString("yyyy-MM-dd HH:mm:ss"), strMessage, strModule, strUser, Convert.ToString(ex))
            SyncLock objLogLock
                Directory.CreateDirectory(strFolder)
                File.AppendAllText(Path.Combine(strFolder, "ErrorLog.txt"), strLine.Replace(vbCr, " ").Replace(vbLf, " ") & Environment.NewLine)
            End SyncLock
        End Sub

        ''' <summary>
        ''' Parses strDate exactly in strFormat, in the current culture. On a mismatch dtValue is left as it was.
        ''' </summary>
        Public Function ConvertToDate(ByVal strDate As String, ByRef dtValue As Date, ByVal strFormat As String) As Boolean
            Dim dtParsed As Date
            If Not Date.TryParseExact(strDate, strFormat, CultureInfo.CurrentCulture, DateTimeStyles.None, dtParsed) Then
                Return False
            End If
            dtValue = dtParsed
            Return True
        End Function
    End Class
End Namespace
