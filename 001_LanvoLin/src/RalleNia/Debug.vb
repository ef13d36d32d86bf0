' Writes timestamped error lines into small rolling text logs under the web application's App_Data
' folder. The public Add methods only format a message with the current time, an optional instance
' name and, in one overload, the request URL. They then pass it to AddStringToLog together with a
' log type. The log type chooses the file name while every type shares one folder, and
' AddStringToLog trims a file to its newest lines once it reaches a size limit. All paths are
' resolved through the current HTTP context, so these methods need a running request.
Imports System.IO
Imports System.Text
Imports System.Web

Namespace RalleNia
    Public Class Debug
        Public Shared Sub AddUnexpectedErrorToLog(ByVal strError As String, Optional ByVal instanceName As String = "")
            ' An empty instance name selects the shorter format that has no "at" part.
            If instanceName = "" Then
                AddStringToLog(String.Format("{0}" & vbTab & " - Error: '{1}' ", Now.ToString, strError), enumLogType.logCustomUnexpectedError)
            Else
                AddStringToLog(String.Format("{0}" & vbTab & " - Error at '{1}' Error: '{2}' ", Now.ToString, instanceName, strError), enumLogType.logCustomUnexpectedError)
            End If
        End Sub

        Public Shared Sub AddError404ToLog(ByVal strUserURL As String)
            AddStringToLog(String.Format("{0}" & vbTab & " - not found user URL: '{1}' ", Now.ToString, strUserURL), enumLogType.log404Error)
        End Sub

        Public Shared Sub AddErrorToLog(ByVal errString As String, Optional ByVal instanceName As String = "")
            If instanceName = "" Then
                AddStringToLog(String.Format("{0}" & vbTab & " - Error: {1}", Now.ToString, errString), enumLogType.logCustomHandledError)
            Else
                AddStringToLog(String.Format("{0}" & vbTab & " - Error at '{1}' Error: {2}", Now.ToString, instanceName, errString), enumLogType.logCustomHandledError)
            End If
        End Sub

        Public Shared Sub AddErrorToLog(ByVal ex As Exception, Optional ByVal instanceName As String = "")
            If instanceName = "" Then
                AddStringToLog(String.Format("{0}" & vbTab & " - Error: {1}", Now.ToString, ex.Message), enumLogType.logCustomHandledError)
            Else
                AddStringToLog(String.Format("{0}" & vbTab & " - Error at '{1}' Error: {2}", Now.ToString, instanceName, ex.Message), enumLogType.logCustomHandledError)
            End If
        End Sub

        Public Shared Sub AddErrorToLog(ByVal ex As Exception, ByVal httpRequest As HttpRequest, Optional ByVal instanceName As String = "")
            If instanceName = "" Then
                AddStringToLog(String.Format("{0}" & vbTab & " - Error: {1} Url: '{2}'", Now.ToString, ex.Message, httpRequest.Url.AbsoluteUri), enumLogType.logCustomHandledError)
            Else
                AddStringToLog(String.Format("{0}" & vbTab & " - Error at '{1}' Error: {2} Url: '{3}'", Now.ToString, instanceName, ex.Message, httpRequest.Url.AbsoluteUri), enumLogType.logCustomHandledError)
            End If
        End Sub

        ''' <summary>
        ''' Unknown enum values fall back to a generic file, so an undefined integer cast to the
        ''' enum still yields a valid name.
        ''' </summary>
        Public Shared Function GetCurrentLogFileName(ByVal errType As enumLogType) As String
            Dim strFileName As String = ""
            Select Case errType
                Case enumLogType.log404Error
                    strFileName = "err404.log"
                Case enumLogType.logCustomHandledError
                    strFileName = "errCustom.log"
                Case enumLogType.logCustomUnexpectedError
                    strFileName = "errUnexpected.log"
                Case Else
                    strFileName = "err.log"
            End Select
            Return strFileName
        End Function

        ''' <summary>
        ''' Ignores errType, so all log types share one virtual folder, which MapPath turns into a
        ''' physical path.
        ''' </summary>
        Public Shared Function GetCurrentLogFilePath(ByVal errType As enumLogType) As String
            Dim strPath As String = "~/App_Data/errlog/"
            Return strPath
        End Function

        Public Shared Function GetCurrentLogFullFilePath(ByVal errType As enumLogType) As String
            Return GetCurrentLogFilePath(errType) & GetCurrentLogFileName(errType)
        End Function

        Private Shared ReadOnly logFileLock As New Object()

        Public Shared Sub AddStringToLog(ByVal strText As String, Optional ByVal LogType As enumLogType = enumLogType.logCustomHandledError)
            Dim strLines() As String
            Dim strDirectory As String
            ' HttpContext.Current must be set, so calling this outside an ASP.NET request throws
            ' before anything is written.
            Dim strFilePath As String = HttpContext.Current.Server.MapPath(GetCurrentLogFullFilePath(LogType))
            strDirectory = HttpContext.Current.Server.MapPath(GetCurrentLogFilePath(LogType))
            ' The folder is created on demand, so the first error on a fresh deployment can still
            ' be logged.
            If Not Directory.Exists(strDirectory) Then
                Directory.CreateDirectory(strDirectory)
            End If
            ' The shared lock serialises the append and the trim within this process, so two
            ' requests cannot interleave a rewrite; it does not coordinate separate processes.
            SyncLock logFileLock
            Dim writer As StreamWriter = File.AppendText(strFilePath)
            writer.WriteLine(strText)
            writer.Flush()
            writer.Close()
            ' The whole file is read again after each append to measure its length in lines.
            strLines = File.ReadAllLines(strFilePath, Encoding.UTF8)
            ' Once the file reaches 50 lines it is rewritten with only the newest 24. For example,
            ' after the 50th line is appended, indices 26 to 49 are kept, and the file then grows
            ' back toward 50.
            If strLines.Length >= GetLogLineSize() Then
                File.Delete(strFilePath)
                Using fs As New FileStream(strFilePath, FileMode.Create)
                    Dim sw As New StreamWriter(fs)
                    ' The lower bound is Length minus 24, which cannot be negative here because
                    ' Length is at least 50.
                    For i As Integer = strLines.Length - GetLogLeftLineSize() To strLines.Length - 1
                        sw.WriteLine(strLines(i))
                    Next
                    sw.Flush()
                    sw.Close()
                End Using
            End If
            End SyncLock
        End Sub

        Protected Shared Function GetLogLineSize() As Integer
            Return 50
        End Function

        Protected Shared Function GetLogLeftLineSize() As Integer
            Return 24
        End Function

        ''' <summary>
        ''' Returns the log file's last write time, which reflects the newest append or trim, or a
        ''' fixed fallback date when the file does not exist yet.
        ''' </summary>
        Public Shared Function GetLastActivityDate(ByVal LogType As enumLogType) As DateTime
            Dim dtLastActivity As DateTime = New DateTime(2002, 1, 1)
            Dim strFilePath As String = HttpContext.Current.Server.MapPath(GetCurrentLogFullFilePath(LogType))
            If File.Exists(strFilePath) Then
                dtLastActivity = File.GetLastWriteTime(strFilePath)
            End If
            Return dtLastActivity
        End Function

        ''' <summary>
        ''' The values are explicit, and GetCurrentLogFileName maps each one to its own file.
        ''' </summary>
        Public Enum enumLogType As Integer
            logCustomHandledError = 0
            logCustomUnexpectedError = 1
            log404Error = 2
        End Enum
    End Class
End Namespace
