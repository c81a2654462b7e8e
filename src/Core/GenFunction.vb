Imports System.Globalization
Imports System.IO
Imports System.Web

Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>Helpers shared by the pages: the sign-in check, date parsing and the error log.</summary>
    Public Class GenFunction
        ''' <summary>Sends a request without a signed-in user to the sign-in page, which returns here afterwards.</summary>
        Public Sub CheckSession()
            Dim context = HttpContext.Current
            If context.Session Is Nothing OrElse context.Session("UserCode") Is Nothing Then
                context.Response.Redirect("~/Login.aspx?ReturnUrl=" & HttpUtility.UrlEncode(context.Request.RawUrl))
            End If
        End Sub

        ''' <summary>Parses text written exactly in the given format; returns False and leaves the date as it was when it is not.</summary>
        Public Function ConvertToDate(ByVal text As String, ByRef value As Date, ByVal format As String) As Boolean
            Dim parsed As Date
            If text Is Nothing OrElse Not Date.TryParseExact(text.Trim, format, CultureInfo.InvariantCulture, DateTimeStyles.None, parsed) Then
                Return False
            End If
            value = parsed
            Return True
        End Function

        ''' <summary>Appends a message and its exception to App_Data/ErrorLog.txt.</summary>
        Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal userCode As String, ByVal moduleName As String)
            Dim path = Hosting.HostingEnvironment.MapPath("~/App_Data/ErrorLog.txt")
            SyncLock GetType(GenFunction)
                File.AppendAllText(path, String.Format("{0:yyyy-MM-dd HH:mm:ss} {1} {2} {3}{4}{5}{4}", Date.Now, userCode, moduleName, message, Environment.NewLine, ex))
            End SyncLock
        End Sub
    End Class
End Namespace
