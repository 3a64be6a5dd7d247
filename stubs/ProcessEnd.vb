' Stand-in for the end of a Windows process, where the threads left running in the background
' simply end with it. Mono aborts them instead, so the HTTP server's thread, waiting for a client,
' lands in its error message and holds the process open (and Environment.Exit takes a second,
' long enough to keep port 80 from a restarted program). Compiled into the program only when it
' isn't built on Windows: when the application shuts down, the process ends at once.
Namespace My
    Partial Friend Class MyApplication
        Private Sub ProcessEnd_Shutdown(sender As Object, e As EventArgs) Handles Me.Shutdown
            Process.GetCurrentProcess().Kill()
        End Sub
    End Class
End Namespace
