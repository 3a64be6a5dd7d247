Imports System.IO
Imports System.Net.Sockets
Imports System.Text

Public Class HttpTests

    ''' <summary>
    ''' Sends the text unchanged on a new connection to port 80 here. It then shuts the sending side
    ''' so the server sees where the request ends, and reads until the server closes. A connection
    ''' closed without data reads as an empty string.
    ''' </summary>
    Private Function Request(ByVal text As String) As String
        Using c As New TcpClient("localhost", 80)
            Dim b() As Byte = Encoding.ASCII.GetBytes(text)
            c.GetStream().Write(b, 0, b.Length)
            c.Client.Shutdown(SocketShutdown.Send)
            ' Poll counts in microseconds, so this waits five seconds. Poll also turns true when
            ' the server closes, which is how a refused request gives an empty reply instead of
            ' "no answer".
            If Not c.Client.Poll(5000000, SelectMode.SelectRead) Then Return "no answer"
            Return New StreamReader(c.GetStream(), Encoding.UTF8).ReadToEnd()
        End Using
    End Function

    Private Function Body(ByVal reply As String) As String
        ' The body starts four characters past the first CRLF CRLF, that is, after the first blank
        ' line.
        Return reply.Substring(reply.IndexOf(vbCrLf & vbCrLf) + 4)
    End Function

    Private Function StartWithReadings() As Form1
        SetPorts(VolPort, ScalePort)
        Dim f As Form1 = StartMain(0, 0)
        SetText(f.X_, "300")
        SetText(f.Y_, "200")
        SetText(f.Z_, "150")
        SetText(f.hm_, "1,250")
        Return f
    End Function

    <Fact>
    Public Sub ReadXml_AnswersTheWindowsReadings()
        Dim f As Form1 = StartWithReadings()
        ' Asking twice, each time on a new connection, shows that the server keeps answering after
        ' its first reply.
        For i As Integer = 1 To 2
            Dim reply As String = Request("GET /read.xml HTTP/1.1" & vbCrLf & "Host: localhost" & vbCrLf & vbCrLf)
            Assert.StartsWith("HTTP/1.1 200 OK" & vbCrLf, reply)
            Assert.Contains("Content-Type: text/xml" & vbCrLf, reply)
            ' The length is checked against the UTF-8 byte count of the body, not its character
            ' count.
            Assert.Contains("Content-Length: " & Encoding.UTF8.GetByteCount(Body(reply)) & vbCrLf, reply)
            ' The value lists the weight field first and then X, Y and Z, as they were set in
            ' StartWithReadings.
            Assert.Contains("<value>1,250;300;200;150</value>", Body(reply))
        Next
        CloseAll()
    End Sub

    <Fact>
    Public Sub OtherRequests_404BodyOrClosedConnection_AndTheServerGoesOn()
        Dim f As Form1 = StartWithReadings()
        Assert.Contains("<message>404 Error</message>", Request("GET /jine.xml HTTP/1.1" & vbCrLf & vbCrLf))
        ' A request line without the HTTP version, or one with another method, must end in a
        ' closed connection with no reply.
        Assert.Equal("", Request("GET /read.xml" & vbCrLf & vbCrLf))
        Assert.Equal("", Request("PUT /read.xml HTTP/1.1" & vbCrLf & vbCrLf))
        Assert.Contains("<value>1,250;300;200;150</value>", Request("GET /read.xml HTTP/1.1" & vbCrLf & vbCrLf))
        CloseAll()
    End Sub

    <Fact>
    Public Sub PortTaken_ShowsTheMessage_AndTheWindowStarts()
        ' The test binds port 80 itself only when the port is free; when something else already
        ' holds it, that holder keeps it busy.
        Dim own As New TcpListener(Net.IPAddress.Any, 80)
        Dim taken As Boolean = PortInUse(80)
        If Not taken Then own.Start()
        Try
            SetPorts(VolPort, ScalePort)
            StartMain(0, 0, "Nelze spustit službu server, port 80 je obsazen")
            CloseAll()
        Finally
            If Not taken Then own.Stop()
        End Try
    End Sub
End Class
