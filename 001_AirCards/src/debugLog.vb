' Debug logging to an OpenNETCF XML event log, active only when CommonFunctions.isDebug is true.
' The shared constructor creates the log, and each Add2Log call checks the flag again. Entries are
' tagged with the stopwatch's elapsed ticks since the class was first used, and basic HTML
' entities in them are decoded.
Imports System.Text
Imports OpenNETCF.Diagnostics

Public Class debugLog
    Private Shared log As OpenNETCF.Diagnostics.EventLog
    Private Shared timer As OpenNETCF.Diagnostics.Stopwatch = OpenNETCF.Diagnostics.Stopwatch.StartNew()

    Private Shared Function LogWrite(ByVal section As String, ByVal line As String, ByVal action As String) As Object
        log.WriteEntry(section & ":" & line, action, OpenNETCF.Diagnostics.EventLogEntryType.Warning)
        Return True
    End Function

    Shared Sub New()
        If CommonFunctions.isDebug Then
            log = New OpenNETCF.Diagnostics.EventLog("log init", "GSPPC", OpenNETCF.Diagnostics.EventLogWriterType.XML)
        End If
    End Sub
    

    Private Shared Sub HTMLDecodeBasic(ByRef htmlStr As StringBuilder)
        ' "&amp;" is replaced last so "&amp;gt;" becomes "&gt;", not ">".
        htmlStr.Replace("&gt;", ">")
        htmlStr.Replace("&lt;", "<")
        htmlStr.Replace("&amp;", "&")
        ' The nonstandard "&quote;" entity is turned into a single quote.
        htmlStr.Replace("&quote;", "'")
    End Sub

    Public Shared Sub Add2Log(ByVal logEntry As String, ByVal eventSource As String)
        If CommonFunctions.isDebug Then
            Dim str As New StringBuilder(logEntry)
            HTMLDecodeBasic(str)
            ' Source text is elapsed ticks, a tab, then eventSource; the message is the decoded
            ' entry.
            log.WriteEntry(timer.ElapsedTicks.ToString() & vbTab & eventSource, str.ToString())
        End If
    End Sub

    ''' <summary>
    ''' Produces the same chain format as CommonFunctions.GenerateExceptionInfo.
    ''' </summary>
    Public Shared Function GenerateExceptionInfo(ByVal ex As System.Exception) As String
        Dim sResults As String
        sResults = ex.Message
        While (IsNothing(ex.InnerException) = False)
            sResults &= " -> inner.ex:" & ex.InnerException.Message
            ex = ex.InnerException
        End While
        Return sResults
    End Function
End Class
