Imports System.Diagnostics
<CLSCompliant(True)> _
Public Class EventLogger
    ''' <summary>
    ''' Returns True only when the entry was written; every failure returns False instead of
    ''' throwing.
    ''' </summary>
    Public Function WriteToEventLog(entry As String, _
            Optional appName As String = "CompanyName", _
            Optional eventType As EventLogEntryType = EventLogEntryType.Information, _
            Optional logName As String = "ProductName") As Boolean
        Dim objEventLog As New EventLog()

        Try
            'Register the App as an Event Source
            If Not EventLog.SourceExists(appName) Then
                EventLog.CreateEventSource(appName, logName)
            End If

            objEventLog.Source = appName

            'WriteEntry is overloaded; this is one
            'of 10 ways to do it
            objEventLog.WriteEntry(entry, eventType)

            Return True
        Catch ex As Exception
            Return False
        Finally
            objEventLog.Dispose()
        End Try
    End Function

End Class
