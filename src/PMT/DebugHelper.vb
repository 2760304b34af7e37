' Writes trace lines to PMT.log in the user's Personal folder, opening and closing the file for
' each line.
Namespace PMT
Friend Class DebugHelper
    Shared logInitialized As Boolean
    Shared logFile

    Shared Sub New()
        logInitialized = False
        logFile = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "PMT.log")
    End Sub

    Sub New()
        MyBase.New()
    End Sub

    Friend Shared Sub Log(thisText)
        Try
            ' Append mode follows logInitialized, so the first call in a process replaces the old
            ' log and writes the header first; any failure is silently ignored.
            Dim thiLog As System.IO.TextWriter = New System.IO.StreamWriter(logFile, logInitialized)
            If Not logInitialized Then
                thiLog.WriteLine("Compilation date:" & New VersionInfo().CompilationDate)
                thiLog.WriteLine("BEGIN OF trace")
                logInitialized = True
            End If
            thiLog.WriteLine(thisText)
            thiLog.Close()
        Catch ex As Exception
        End Try
    End Sub


End Class
End Namespace
