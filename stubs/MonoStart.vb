' Stand-ins for what a Windows process does and Mono does otherwise, compiled into the program only
' when it isn't built on Windows:
' - Mono's web service client, called on a thread that holds a Windows Forms synchronization
'   context, at times waits for that same thread and hangs until its timeout. The program's
'   windows get no such context (nothing in it posts to one; its workers use Invoke).
' - Mono never raises SerialPort.DataReceived: SerialNotice raises it.
' - On Windows, threads left running in the background simply end with the process. Mono aborts
'   them instead, so the HTTP server's thread, waiting for a client, lands in its error message
'   and holds the process open, and Environment.Exit takes a second, long enough to keep port 80
'   from a restarted program. When the application shuts down, the process ends at once.
Namespace My
    Partial Friend Class MyApplication
        Private Sub MonoStart_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            MonoStart.Prepare()
        End Sub

        Private Sub MonoStart_Shutdown(sender As Object, e As EventArgs) Handles Me.Shutdown
            Process.GetCurrentProcess().Kill()
        End Sub
    End Class
End Namespace

Public Module MonoStart
    Public Sub Prepare()
        WindowsFormsSynchronizationContext.AutoInstall = False
        SerialNotice.Start()
    End Sub
End Module
