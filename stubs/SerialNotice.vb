' Stand-in for the serial driver's notice of received data: Mono's SerialPort never raises
' DataReceived. Compiled into the program only when it isn't built on Windows. From the program's
' start (stubs/MonoStart.vb), each open SerialPort of the open forms that holds unread bytes gets
' DataReceived raised (through Mono's internal OnDataReceived) on a worker thread of its own, the
' way Windows does.
Imports System.IO.Ports
Imports System.Reflection
Imports System.Threading

Public Module SerialNotice
    Private ReadOnly watched As New List(Of SerialPort)
    Private started As Boolean = False

    Public Sub Start()
        SyncLock watched
            If started Then Exit Sub
            started = True
        End SyncLock
        Dim t As New Thread(AddressOf Scan)
        t.IsBackground = True
        t.Start()
    End Sub

    Private Sub Scan()
        Do
            Try
                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                    For Each fi As FieldInfo In f.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
                        Dim sp As SerialPort = TryCast(fi.GetValue(f), SerialPort)
                        If sp IsNot Nothing AndAlso Not watched.Contains(sp) Then
                            watched.Add(sp)
                            Dim w As New Thread(Sub() Watch(sp))
                            w.IsBackground = True
                            w.Start()
                        End If
                    Next
                Next
            Catch ex As InvalidOperationException
                ' The list of forms changed while it was read; the next pass reads it again.
            End Try
            Thread.Sleep(200)
        Loop
    End Sub

    Private Sub Watch(sp As SerialPort)
        Dim raise As MethodInfo = GetType(SerialPort).GetMethod("OnDataReceived", BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {GetType(SerialDataReceivedEventArgs)}, Nothing)
        Dim args As Object = Activator.CreateInstance(GetType(SerialDataReceivedEventArgs), BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, New Object() {SerialData.Chars}, Nothing)
        Do
            Try
                If sp.IsOpen AndAlso sp.BytesToRead > 0 Then raise.Invoke(sp, {args})
            Catch ex As Exception
                ' Like the driver, a handler's failure or a closed port doesn't stop the notice.
            End Try
            Thread.Sleep(20)
        Loop
    End Sub
End Module
