Imports System.Configuration
Imports System.Globalization
Imports System.IO
Imports System.Web.UI

Namespace Cylaza.Sysatro.CAS.Core
    ''' <summary>Date handling, client scripts and logging shared by the blood bank pages.</summary>
    Public Class GenFunction

        ''' <summary>Requests log at the same time; one append at a time.</summary>
        Private Shared ReadOnly LogLock As New Object()

        ''' <summary>
        ''' A Date passes as it is; text is read in the given format, or in its date part alone
        ''' ("dd/MM/yyyy" of "dd/MM/yyyy hh:mm:ss tt"), in the invariant culture. Returns False and
        ''' leaves result untouched for anything else.
        ''' </summary>
        Public Function ConvertToDate(ByVal value As Object, ByRef result As Date, ByVal format As String) As Boolean
            If TypeOf value Is Date Then
                result = CDate(value)
                Return True
            End If
            Dim parsed As Date
            If TypeOf value Is String AndAlso Date.TryParseExact(CStr(value).Trim(), {format, format.Split(" "c)(0)}, CultureInfo.InvariantCulture, DateTimeStyles.None, parsed) Then
                result = parsed
                Return True
            End If
            Return False
        End Function

        ''' <summary>A Date, or a date read from the database, in the given format; "" for NULL.</summary>
        Public Function GetDateString(ByVal value As Object, ByVal format As String) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            Return Convert.ToDateTime(value).ToString(format, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' Registers a script block for this response under a key of its own, run when the document
        ''' is ready if ready is True.
        ''' </summary>
        Public Sub RunScript(ByVal page As Page, ByVal script As String, ByVal ready As Boolean)
            If ready Then
                script = "$(document).ready(function() { " & script & " });"
            End If
            ScriptManager.RegisterClientScriptBlock(page, page.GetType(), Guid.NewGuid().ToString(), script, True)
        End Sub

        ''' <summary>
        ''' Appends a dated entry to the file named by the "LogFile" setting (relative to the
        ''' application's folder). userCode and screen are added when given.
        ''' </summary>
        Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal userCode As String, ByVal screen As String)
            Dim logFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, ConfigurationManager.AppSettings("LogFile"))
            SyncLock LogLock
                Directory.CreateDirectory(Path.GetDirectoryName(logFile))
                File.AppendAllText(logFile, String.Format("{0:yyyy-MM-dd HH:mm:ss} {1} {2} {3}{4}{5}{4}", Now, userCode, screen, message, Environment.NewLine, ex))
            End SyncLock
        End Sub

    End Class
End Namespace
