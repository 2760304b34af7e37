' Stand-in for the Logging library's LogWriter (not defined anywhere in src/; called from
' PMT/POMGantt.HelperTypes.vb). Appends each message, with a time stamp, to a text file in the user's
' local application-data folder (PMT\ErrorLog.txt), or in the temp folder if that cannot be
' written. Logging never throws to the caller.

Namespace Global.Logging

    Public NotInheritable Class LogWriter

        Private Shared ReadOnly SyncRoot As New Object()
        Private Const FolderName As String = "PMT"
        Private Const FileName As String = "ErrorLog.txt"

        Private Sub New()
        End Sub

        ''' <summary>The file that <see cref="WriteErrorLog"/> appends to (the first one that can be written).</summary>
        Public Shared ReadOnly Property LogFilePath As String
            Get
                Return CandidatePaths()(0)
            End Get
        End Property

        ''' <summary>Appends one line "yyyy-MM-dd HH:mm:ss  message" to the log file.</summary>
        Public Shared Sub WriteErrorLog(ByVal message As String)
            Dim line As String = Date.Now.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) &
                                 "  " & If(message, "") & Environment.NewLine
            SyncLock SyncRoot
                For Each path As String In CandidatePaths()
                    Try
                        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
                        IO.File.AppendAllText(path, line, Text.Encoding.UTF8)
                        Return
                    Catch ex As Exception
                        ' Try the next location; a log write must never break the caller.
                    End Try
                Next
            End SyncLock
        End Sub

        Private Shared Function CandidatePaths() As List(Of String)
            Dim result As New List(Of String)
            Dim appData As String = ""
            Try
                appData = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
            Catch ex As Exception
            End Try
            If Not String.IsNullOrEmpty(appData) Then
                result.Add(IO.Path.Combine(appData, FolderName, FileName))
            End If
            result.Add(IO.Path.Combine(IO.Path.GetTempPath(), FolderName, FileName))
            Return result
        End Function
    End Class

End Namespace
