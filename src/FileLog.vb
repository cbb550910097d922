''' <summary>
''' Appends exceptions to a text file named after the given name, in the given folder.
''' </summary>
Public Class FileLog

    Private ReadOnly fileName As String

    Public Sub New(ByVal name As String, ByVal folder As String)
        fileName = IO.Path.Combine(folder, name & ".log")
    End Sub

    ''' <summary>
    ''' Appends one entry: time, severity, the exception's type, message and stack trace. The folder
    ''' is created first, since it may not exist (under Mono the desktop folder often doesn't).
    ''' </summary>
    Public Sub WriteException(ByVal ex As Exception, ByVal severity As TraceEventType)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(fileName))
        IO.File.AppendAllText(fileName, String.Format("{0:u} {1} {2}: {3}{4}{5}{4}", _
            Date.Now, severity, ex.GetType(), ex.Message, Environment.NewLine, ex.StackTrace))
    End Sub

End Class
