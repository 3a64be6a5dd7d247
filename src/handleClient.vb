' Answers one HTTP request per accepted TCP connection. handleClient.startClient gives the socket
' to a new MyResponse and runs its doChat on a background thread. doChat reads the request line
' and, for GET or POST, replies with an XML body. For the "read" command, that body holds data
' taken from the open Form1. It then closes the connection and sets the ManualResetEvent that the
' caller supplied.
Imports System.Net.Sockets
Imports System.Text
Imports System
Imports System.Threading

Public Class handleClient
    Dim clientSocket As TcpClient
    Dim clNo As String
    ''' <summary>
    ''' Shared with the caller, and passed to each MyResponse so the caller learns when that
    ''' response thread has finished.
    ''' </summary>
    Dim doneEvn As ManualResetEvent
    Sub New(dE As ManualResetEvent)
        Me.doneEvn = dE
    End Sub

    ''' <summary>
    ''' Odpověď klientovi běží ve vlastním vlákně; po ní se nastaví doneEvn.
    ''' </summary>
    Public Sub startClient(ByVal inClientSocket As TcpClient, ByVal clientNo As String)
        Me.clientSocket = inClientSocket
        Me.clNo = clientNo
        Dim resp As New MyResponse(doneEvn)
        resp.clientSocket = clientSocket
        resp.clientNo = clNo
        resp.t = New Thread(AddressOf resp.doChat)
        ' Background threads do not keep the process alive when the application exits with
        ' connections still open.
        resp.t.IsBackground = True
        resp.t.Start()
    End Sub
End Class

Class MyResponse
    Friend t As Thread
    Friend RetVal As Boolean
    Friend clientSocket As TcpClient
    Friend clientNo As String
    Private mRadek As Integer = 1
    Private mRazeni As Integer = 1
    Private mPokl As String = ""
    Private mStr As Integer = 1
    Private mStul As Integer = 1

    Private _doneEvent As ManualResetEvent

    Public Sub New(doneEvent As ManualResetEvent)
        ' Store the event. 
        _doneEvent = doneEvent
    End Sub

    Public Sub doChat()

        ' Upper bound 10024 gives 10025 bytes. Only one Read is made per pass, so a request line
        ' arriving in several pieces is parsed from the first piece alone.
        Dim bytesFrom() As Byte = New [Byte](10024) {}
        Dim dataFromClient As String
        Dim sendBytes() As Byte
        RetVal = False

        ' The loop ends only after a body is sent, the client closes the connection or an
        ' exception occurs. Any method other than GET or POST reads again from the same socket.
        While (Not RetVal = True)
            Try

                Dim networkStream As NetworkStream = clientSocket.GetStream()
                If networkStream.Read(bytesFrom, 0, bytesFrom.Length) = 0 Then
                    clientSocket.Close()
                    Exit While
                End If

                ' Decodes the whole buffer, not only the bytes just read; only the first line is
                ' used afterwards.
                dataFromClient = System.Text.Encoding.ASCII.GetString(bytesFrom)

                ' For "GET /read.xml HTTP/1.1" this yields method "GET", URL "/read.xml" and
                ' version "HTTP/1.1". A line with fewer than three space-separated parts throws,
                ' and the outer Catch closes the socket.
                Dim dt As String = dataFromClient.Split(vbCrLf)(0)
                Dim method() As String = dt.Split(" ")
                Dim sMethod As String = method(0)
                Dim httpUrl As String = method(1)
                Dim httpVersion As String = method(2)

                If sMethod = "GET" Or sMethod = "POST" Then

                    ' "/read/5.xml" becomes cmd "read" and p0 "5"; "/read.xml" becomes cmd "read"
                    ' while p0 stays "-1".
                    httpUrl = httpUrl.Substring(1)
                    Dim resRequest As String() = httpUrl.Split("/")
                    Dim cmd As String = ""
                    Dim p0 As String = "-1"

                    If resRequest.Length = 1 Then
                        cmd = resRequest(0).Replace(".xml", "")
                    Else
                        cmd = resRequest(0)
                        p0 = resRequest(1).Replace(".xml", "")
                    End If

                    ' Webové Ui - pages response data
                    Dim ServerResponse As String = "HTTP/1.1 200 OK"
                    Dim ContentMime As String = "text/xml"
                    ' Unknown commands still receive status 200, with this body.
                    Dim rContent As String = "<?xml version=""1.0"" encoding=""UTF-8""?><data><message>404 Error</message><value>0</value></data>"

                    Try
                        Select Case cmd.ToLower
                            Case Is = "read"

                                ' OpenForms is searched by form name. If no Form1 is open, or
                                ' GetRespData throws, the Catch below answers with 404.
                                ' GetRespData runs on this worker thread, not on the UI thread.
                                rContent = "<?xml version=""1.0"" encoding=""UTF-8""?><data><message>200 OK: " + Now.ToString + "</message><value>" + CType(Windows.Forms.Application.OpenForms("Form1"), Form1).GetRespData + "</value></data>"

                            Case Else
                        End Select

                    Catch ex As Exception
                        ServerResponse = "HTTP/1.1 404 Not Found"
                        ContentMime = "text/html"
                        rContent = "<?xml version=""1.0"" encoding=""UTF-8""?><data><message>404 Error: " + ex.Message + "</message><value>0</value></data>"
                    End Try

                    Dim respHeader As String = ServerResponse + vbCrLf
                    respHeader += "Server: EVNOVO APP HTTP SERVER" + vbCrLf
                    respHeader += "Content-Type: " + ContentMime + vbCrLf
                    respHeader += "Accept-Ranges: bytes" + vbCrLf
                    ' Counts UTF-8 bytes, not characters, so a body containing "é" adds 2 to the
                    ' length for that character.
                    respHeader += "Content-Length: " + CStr(Encoding.UTF8.GetBytes(rContent).Length) + vbCrLf + vbCrLf

                    sendBytes = Encoding.UTF8.GetBytes(respHeader)
                    networkStream.Write(sendBytes, 0, sendBytes.Length)
                    networkStream.Flush()

                    If rContent <> "" Then
                        sendBytes = Encoding.UTF8.GetBytes(rContent)
                        networkStream.Write(sendBytes, 0, sendBytes.Length)
                        networkStream.Flush()
                        RetVal = True
                    End If

                    ' Both are closed after the reply, so each connection serves exactly one GET
                    ' or POST.
                    networkStream.Close()
                    clientSocket.Close()
                End If

            Catch ex As Exception
                ' Any failure, including reading from a socket the other side has dropped, ends
                ' the loop.
                clientSocket.Close()
                RetVal = True

            End Try
        End While
        ' Every way out of the loop reaches this line, so the caller is signalled whether the
        ' reply succeeded or not.
        _doneEvent.Set()
    End Sub

End Class
