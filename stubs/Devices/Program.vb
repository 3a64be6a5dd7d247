' Stand-in for the two devices of the measuring station, which this machine lacks: the volume
' sensor and the scale. It sits at the far end of two serial ports (pty pairs made by socat) and
' speaks what the program reads, following the sensor type (Cidlo: 0 Ultrazvuk, 1 Laser) and
' the scale protocol (Proto: 0 GRAN, 1 APOST) saved in Nastavení, or given as options.
' The parcel comes from its console: "X Y Z WEIGHT" in mm and kg (e.g. "304 204 154 1.25"),
' "0 0 0 0" when it is taken off; "chyba" makes the next calibration reply fail.
' Usage: Devices [--volume PATH] [--scale PATH] [--cidlo N] [--proto N]
Imports System.IO
Imports System.Text
Imports System.Threading

Module Program
    Private x, y, z As Integer
    Private weight As Decimal
    Private changed As Date = Date.MinValue
    Private calibrationError As Boolean
    Private cidloOption As String = ""
    Private protoOption As String = ""
    Private ReadOnly ascii As Encoding = Encoding.ASCII
    Private ReadOnly parcel As New Object

    Sub Main(ByVal args As String())
        Dim volume As String = "/tmp/dev-vol"
        Dim scale As String = "/tmp/dev-scale"
        For i As Integer = 0 To args.Length - 2 Step 2
            Select Case args(i)
                Case "--volume" : volume = args(i + 1)
                Case "--scale" : scale = args(i + 1)
                Case "--cidlo" : cidloOption = args(i + 1)
                Case "--proto" : protoOption = args(i + 1)
            End Select
        Next
        Dim volOut As New FileStream(volume, FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1)
        Dim scaleOut As New FileStream(scale, FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1)
        Background(Sub() VolumeCommands(New FileStream(volume, FileMode.Open, FileAccess.Read, FileShare.ReadWrite, 1), volOut))
        Background(Sub() ScaleCommands(New FileStream(scale, FileMode.Open, FileAccess.Read, FileShare.ReadWrite, 1), scaleOut))
        Background(Sub() Streams(volOut, scaleOut))
        Console.WriteLine("Devices: volume sensor " & volume & ", scale " & scale & "; enter X Y Z WEIGHT")
        Do
            Dim line As String = Console.ReadLine()
            If line Is Nothing Then Exit Do
            Dim p() As String = line.Trim().Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            If p.Length = 1 AndAlso p(0) = "chyba" Then
                calibrationError = True
            ElseIf p.Length = 4 Then
                SyncLock parcel
                    x = Integer.Parse(p(0)) : y = Integer.Parse(p(1)) : z = Integer.Parse(p(2))
                    weight = Decimal.Parse(p(3).Replace(",", "."), Globalization.CultureInfo.InvariantCulture)
                    changed = Now
                End SyncLock
                Console.WriteLine("parcel " & x & " x " & y & " x " & z & " mm, " & weight & " kg")
            End If
        Loop
    End Sub

    Private Sub Background(ByVal work As ThreadStart)
        Dim t As New Thread(work)
        t.IsBackground = True
        t.Start()
    End Sub

    Private Function Setting(ByVal optionValue As String, ByVal name As String) As String
        If optionValue <> "" Then Return optionValue
        Return GetSetting("Volumetrie", "Nastaveni", name, "0")
    End Function

    Private Sub Send(ByVal port As Stream, ByVal text As String)
        Dim b() As Byte = ascii.GetBytes(text)
        SyncLock port
            port.Write(b, 0, b.Length)
            port.Flush()
        End SyncLock
    End Sub

    Private Function Sizes(ByVal sep As String) As String
        SyncLock parcel
            Return "X" & sep & x & "mm Y" & sep & y & "mm Z" & sep & z & "mm"
        End SyncLock
    End Function

    ' Ultrazvuk streams its sizes; GRAN streams the weight, US for a second after it changes.
    Private Sub Streams(ByVal volOut As Stream, ByVal scaleOut As Stream)
        Dim n As Integer = 0
        Do
            If Setting(cidloOption, "Cidlo") = "0" Then
                Send(volOut, ("MERENI " & Sizes(":") & " TEPLOTA:21C STAV:OK").PadRight(60) & vbCr)
            End If
            n += 1
            If n Mod 2 = 0 AndAlso Setting(protoOption, "Proto") = "0" Then
                Dim status As String = If((Now - changed).TotalSeconds < 1, "US", "ST")
                Dim w As String = Math.Abs(weight).ToString("0.000", Globalization.CultureInfo.InvariantCulture)
                Send(scaleOut, status & ",GS," & If(weight < 0, "-", "+") & w.PadLeft(8) & " kg" & vbCr)
            End If
            Thread.Sleep(100)
        Loop
    End Sub

    ' Laser: "C" calibrates, "S" measures; each answers with the sizes half a second later.
    Private Sub VolumeCommands(ByVal volIn As Stream, ByVal volOut As Stream)
        Do
            Dim c As Integer = volIn.ReadByte()
            If c < 0 Then Exit Do
            If Setting(cidloOption, "Cidlo") <> "1" OrElse (c <> Asc("C") And c <> Asc("S")) Then Continue Do
            Console.WriteLine("laser: " & ChrW(c))
            Dim reply As String = If(c = Asc("S"), "Size ", "Cali ") & Sizes("=") & " " & vbCr
            If c = Asc("C") And calibrationError Then reply = "Cali X=Error Y=Error Z=Error " & vbCr
            calibrationError = calibrationError And c <> Asc("C")
            Thread.Sleep(500)
            Send(volOut, reply)
        Loop
    End Sub

    ' APOST: commands "#", 0, code, LF. Code &H1C asks for the decimal places, &H10 for the weight.
    Private Sub ScaleCommands(ByVal scaleIn As Stream, ByVal scaleOut As Stream)
        Dim cmd As New List(Of Integer)
        Do
            Dim c As Integer = scaleIn.ReadByte()
            If c < 0 Then Exit Do
            If c = Asc("#") Then cmd.Clear()
            cmd.Add(c)
            If cmd.Count < 4 OrElse cmd(0) <> Asc("#") OrElse c <> 10 Then Continue Do
            If Setting(protoOption, "Proto") <> "1" Then Continue Do
            If cmd(2) = &H1C Then
                Console.WriteLine("scale: decimal places")
                Send(scaleOut, "DP3" & vbCr)
            ElseIf cmd(2) = &H10 Then
                Send(scaleOut, "+" & CInt(Math.Abs(weight) * 1000).ToString("00000") & "kg" & vbCr)
            End If
            cmd.Clear()
        Loop
    End Sub
End Module
