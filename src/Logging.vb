''' <summary>
''' Manages a size-limited text log file and reports its own failures to the Windows event log.
''' Check_LogFile tests the file's size in kilobytes against a limit. When the limit is reached, it
''' renames the file to a .bak beside it and has CreateLogFile start an empty one. WriteToLogFile
''' appends a line only to an existing file, so a check or create call must come first. Every method
''' catches its errors and passes them to WriteToEventLog using the shared EventSourceName, so that
''' name should be set before any other call.
''' </summary>
Public Class Logging
    ''' <summary>
    ''' Used as the event source for every error entry written by this class.
    ''' </summary>
    Public Shared EventSourceName As String = String.Empty
    Public Shared Function Check_LogFile(ByVal strFilename As String, ByVal intMaxFileSize As Integer) As Boolean
        Dim blnReturn As Boolean = False

        Try
            If System.IO.File.Exists(strFilename) = True Then
                Dim FI As New System.IO.FileInfo(strFilename)

                ' VB's / operator gives a Double, so 1,536 bytes counts as 1.5 KB. With a limit of
                ' 100, a file of 102,400 bytes (100.0) is rotated.
                If FI.Length / 1024 >= intMaxFileSize Then

                    ' The backup name drops the last four characters and appends ".bak", so
                    ' "C:\Logs\svc.log" becomes "C:\Logs\svc.bak". This assumes a three-letter
                    ' extension.
                    If System.IO.File.Exists(Microsoft.VisualBasic.Left(strFilename, Microsoft.VisualBasic.Len(strFilename) - 4) & ".bak") Then
                        ' File.Move throws if the target exists, so any earlier backup is deleted
                        ' first; only one generation is kept.
                        System.IO.File.Delete(Microsoft.VisualBasic.Left(strFilename, Microsoft.VisualBasic.Len(strFilename) - 4) & ".bak")
                    End If

                    System.IO.File.Move(strFilename, Microsoft.VisualBasic.Left(strFilename, Microsoft.VisualBasic.Len(strFilename) - 4) & ".bak")

                    ' The file has just been moved away, so CreateLogFile makes a fresh empty file
                    ' without rotating again.
                    blnReturn = CreateLogFile(strFilename, intMaxFileSize)

                Else
                    ' Under the limit, the file is left untouched and reported as ready.
                    blnReturn = True
                End If
            Else

                blnReturn = CreateLogFile(strFilename, intMaxFileSize)

            End If

        Catch ex As Exception
            ' Errors are reported, not rethrown, so the method returns False even when the rename
            ' has already happened.
            WriteToEventLog("Error 'Check_LogFile' for " & EventSourceName & vbCrLf & _
                            "Error Message: " & vbCrLf & ex.Message & vbCrLf & _
                            "Error Source: " & vbCrLf & ex.Source, EventSourceName, EventLogEntryType.Error, "Application")

        End Try

        Return blnReturn

    End Function
    ''' <summary>
    ''' If the file already exists, it is always rotated to .bak, whatever its size; intMaxFileSize
    ''' plays no part in the decision.
    ''' </summary>
    Public Shared Function CreateLogFile(ByVal strFilename As String, ByVal intMaxFileSize As Integer) As Boolean
        Dim blnReturn As Boolean = False
        Try
            If System.IO.File.Exists(strFilename) = True Then
                If System.IO.File.Exists(Microsoft.VisualBasic.Left(strFilename, Microsoft.VisualBasic.Len(strFilename) - 4) & ".bak") Then
                    System.IO.File.Delete(Microsoft.VisualBasic.Left(strFilename, Microsoft.VisualBasic.Len(strFilename) - 4) & ".bak")
                End If

                System.IO.File.Move(strFilename, Microsoft.VisualBasic.Left(strFilename, Microsoft.VisualBasic.Len(strFilename) - 4) & ".bak")

            End If

            ' CreateText makes or truncates the file, and the immediate Close releases the handle
            ' so later appends can open it.
            System.IO.File.CreateText(strFilename).Close()
            blnReturn = True
        Catch ex As Exception
            WriteToEventLog("Error 'CreateLogFile' for " & EventSourceName & vbCrLf & _
                            "Error Message: " & vbCrLf & ex.Message & vbCrLf & _
                            "Error Source: " & vbCrLf & ex.Source, EventSourceName, EventLogEntryType.Error, "Application")
        End Try
        Return blnReturn
    End Function
    ''' <summary>
    ''' If the file does not exist, the line is dropped silently. Callers must create the file
    ''' first.
    ''' </summary>
    Public Shared Function WriteToLogFile(ByVal strFilename As String, ByVal strLogText As String) As Boolean

        Try
            If System.IO.File.Exists(strFilename) = True Then

                ' Opens in append mode. Using disposes the writer, which flushes the line even if
                ' WriteLine throws.
                Using TW As New System.IO.StreamWriter(strFilename, True)
                    TW.WriteLine(strLogText)

                End Using

            End If

        Catch ex As Exception
            WriteToEventLog("Error 'WriteToLogFile' for " & EventSourceName & vbCrLf & _
                            "Error Message: " & vbCrLf & ex.Message & vbCrLf & _
                            "Error Source: " & vbCrLf & ex.Source, EventSourceName, EventLogEntryType.Error, "Application")
        End Try

        ' True is returned on every path, including the missing-file and error paths.
        Return True

    End Function
    ''' <summary>
    ''' Writes one entry, first registering AppName as a source in LogName if it is not yet
    ''' registered. Exceptions here are not caught. Since callers invoke it from their Catch blocks,
    ''' an event-log failure escapes to their callers.
    ''' </summary>
    Public Shared Sub WriteToEventLog(ByVal Entry As String, Optional ByVal AppName As String = "VB.NET Application", Optional ByVal EventType As EventLogEntryType = EventLogEntryType.Information, Optional ByVal LogName As String = "Application")
        Dim objEventLog As New EventLog

        'Register the App as an Event Source
        If Not EventLog.SourceExists(AppName) Then
            ' A new source is tied to LogName; a source already registered keeps its existing log.
            EventLog.CreateEventSource(AppName, LogName)
        End If

        objEventLog.Source = AppName

        'WriteEntry is overloaded; this is one
        'of the simpler versions
        objEventLog.WriteEntry(Entry, EventType)
        objEventLog.Dispose()
        objEventLog.Close()
    End Sub
End Class
