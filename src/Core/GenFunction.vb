Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>
    ''' Session, log and date helpers shared by the screens.
    ''' </summary>
    Public Class GenFunction

        ''' <summary>
        ''' Sends a request with no signed-in user (Session("UserCode")) to the sign-in page named by the SignInUrl setting.
        ''' </summary>
        Public Sub CheckSession()
            Dim context As Web.HttpContext = Web.HttpContext.Current
            If CStr(context.Session("UserCode")) = "" Then
                context.Response.Redirect(Configuration.ConfigurationManager.AppSettings("SignInUrl"))
            End If
        End Sub

        ''' <summary>
        ''' Appends the time, the message and the exception to ErrorLog.txt in the folder named by the LogFolder setting
        ''' (relative to the application's folder).
        ''' </summary>
        Public Sub AddToLogFile(ByVal Message As String, ByVal ex As Exception)
            Dim folder As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, Configuration.ConfigurationManager.AppSettings("LogFolder"))
            IO.Directory.CreateDirectory(folder)
            IO.File.AppendAllText(IO.Path.Combine(folder, "ErrorLog.txt"), DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & Message & vbCrLf & ex.ToString() & vbCrLf)
        End Sub

        ''' <summary>
        ''' Reads a dd/MM/yyyy text into DateValue. A text in another form leaves DateValue as it was and returns False.
        ''' </summary>
        Public Function ConvertToDate(ByVal DateText As String, ByRef DateValue As Date) As Boolean
            Dim parsed As Date
            If Not Date.TryParseExact(DateText.Trim(), "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, parsed) Then
                Return False
            End If
            DateValue = parsed
            Return True
        End Function
    End Class
End Namespace
