Imports System.IO
Imports System.Text

Public Class DeviceTests

    ''' <summary>
    ''' Passing --cidlo and --proto makes the Devices stub use these values rather than the saved
    ''' settings, because its Setting prefers a non-empty option.
    ''' </summary>
    Private Function StartDevices(ByVal cidlo As Integer, ByVal proto As Integer) As Process
        Return StartStub("Devices", "--cidlo", cidlo, "--proto", proto)
    End Function

    Private Sub Feed(ByVal devices As Process, ByVal line As String)
        ' Flush is needed because the stub reads its console one line at a time, and an unflushed
        ' line would reach it late.
        devices.StandardInput.WriteLine(line)
        devices.StandardInput.Flush()
    End Sub

    Private Function Sizes(ByVal f As Form1) As String
        Return OnUI(f, Function() f.X_.Text & ";" & f.Y_.Text & ";" & f.Z_.Text)
    End Function

    Private Function DeviceLog() As String()
        ' FileShare.ReadWrite lets the log be read while the stub still has it open for writing.
        ' Splitting on LF with RemoveEmptyEntries drops blank lines.
        Using r As New StreamReader(New FileStream(Path.Combine(Root, "stubs", "Devices", "bin", "Debug", "net48", "Devices.log"), FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            Return r.ReadToEnd().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        End Using
    End Function

    <Fact>
    Public Sub Ultrazvuk_ShowsTheParcel_FollowsTheNext_AndOdeslatSendsIt()
        SetPorts(VolPort, ScalePort)
        Dim devices As Process = StartDevices(0, 0)
        Dim service As Process = StartService()
        Try
            Dim f As Form1 = StartMain(0, 0)
            ' The expected texts use a decimal comma, such as "2,500", so these waits match only
            ' under a culture that formats numbers that way.
            Feed(devices, "304 204 154 0")
            WaitUntil(Function() Sizes(f) = "300;200;150")
            Feed(devices, "0 0 0 0")
            WaitUntil(Function() Sizes(f) = "0;0;0")
            Feed(devices, "254 124 3 2.5")
            WaitUntil(Function() Sizes(f) = "250;120;3" And OnUI(f, Function() f.hm_.Text) = "2,500")
            ' The record count is taken before sending, so records left by earlier runs don't
            ' matter, and the wait below looks for exactly one new line.
            Dim recordCount As Integer = ServiceRecords().Length
            LookUp(f, "8591234567893", "K", "KRT")
            WaitUntil(Function() OnUI(f, Function() f.btn_send.Enabled))
            Click(f.btn_send)
            WaitUntil(Function() ServiceRecords().Length = recordCount + 1)
            ' The stub service writes each record as a timestamp followed by ";"-joined fields, so
            ' only the end of the line is compared. Its weight 2.5 is written in the service's
            ' culture.
            Assert.EndsWith(";8591234567893;250;120;3;2,5;K;KRT", ServiceRecords().Last())
            CloseAll()
        Finally
            ' The stubs are stopped in Finally, so a failed assertion doesn't leave their
            ' processes running.
            StopStub(devices)
            StopStub(service)
        End Try
    End Sub

    <Fact>
    Public Sub Gran_ShowsWeightAndUnit_UnstableThenStable()
        SetPorts(VolPort, ScalePort)
        Dim devices As Process = StartDevices(0, 0)
        Try
            Dim f As Form1 = StartMain(0, 0)
            Feed(devices, "0 0 0 1.25")
            ' The Devices stub reports US for one second after the parcel changes and ST after
            ' that, so the first wait must catch the unstable frame before the second wait sees
            ' ST.
            WaitUntil(Function() OnUI(f, Function() f.stat.Text & " " & f.hm_.Text & " " & f.vahaMJ.Text) = "US 1,250 kg")
            WaitUntil(Function() OnUI(f, Function() f.stat.Text) = "ST")
            CloseAll()
        Finally
            StopStub(devices)
        End Try
    End Sub

    <Fact>
    Public Sub PoUstaleni_Laser_MeasuresOnceWhenStable_AgainAfterZero()
        SetPorts(VolPort, ScalePort)
        ' The setting is saved before the program starts and reset in Finally, so later tests
        ' start with it off.
        Konfigurace.setKonf("PoUstaleni", "A")
        Dim devices As Process = StartDevices(1, 0)
        Try
            Dim f As Form1 = StartMain(1, 0)
            ' One S is expected at start, before any parcel, and a second one once a parcel with
            ' weight arrives.
            WaitUntil(Function() DeviceLog().Count(Function(l) l = "laser: S") = 1)
            Feed(devices, "304 204 154 1.25")
            WaitUntil(Function() DeviceLog().Count(Function(l) l = "laser: S") = 2)
            WaitUntil(Function() Sizes(f) = "300;200;150")
            Feed(devices, "404 204 154 1.5")
            ' A new parcel while the weight is still non-zero must bring neither new sizes nor a
            ' third S during the 2.5 seconds.
            Threading.Thread.Sleep(2500)
            Assert.Equal("300;200;150", Sizes(f))
            Assert.Equal(2, DeviceLog().Count(Function(l) l = "laser: S"))
            ' The weight returns to zero, and only the parcel after that is expected to be
            ' measured again.
            Feed(devices, "404 204 154 0")
            Threading.Thread.Sleep(1500)
            Feed(devices, "504 204 154 2")
            WaitUntil(Function() Sizes(f) = "500;200;150")
            CloseAll()
        Finally
            Konfigurace.setKonf("PoUstaleni", "N")
            StopStub(devices)
        End Try
    End Sub

    <Fact>
    Public Sub Laser_CalibratesAtStart_SpustitMereniAndKalibraceShowSizes_ErrorIsReported()
        SetPorts(VolPort, ScalePort)
        Dim devices As Process = StartDevices(1, 0)
        Try
            ' The parcel is fed before the program starts, so the calibration and measurement it
            ' makes at start already report these sizes.
            Feed(devices, "304 204 154 0")
            Dim f As Form1 = StartMain(1, 0)
            WaitUntil(Function() Sizes(f) = "300;200;150")
            Assert.Equal({"laser: C", "laser: S"}, DeviceLog().Where(Function(l) l.StartsWith("laser")))
            Feed(devices, "404 204 154 0")
            Click(f.Button7)
            WaitUntil(Function() Sizes(f) = "400;200;150")
            Feed(devices, "504 204 154 0")
            ' In the stub, both C and S replies carry the sizes, and "chyba" spoils only the next
            ' C reply. The failure message after Button6 therefore shows that Button6 sends C.
            Click(f.Button6)
            WaitUntil(Function() Sizes(f) = "500;200;150")
            Feed(devices, "chyba")
            Click(f.Button6)
            Answer("Kalibrace čidel se nezdařila!")
            CloseAll()
        Finally
            StopStub(devices)
        End Try
    End Sub

    <Fact>
    Public Sub Apost_ReadsDecimalsOnce_ThenFollowsTheWeight()
        SetPorts(VolPort, ScalePort)
        Dim devices As Process = StartDevices(0, 1)
        Try
            ' The stub answers &H10 with the weight in thousandths as five digits, so 1.25 becomes
            ' "+01250kg" and, after the DP3 reply, shows as 1,250.
            Feed(devices, "0 0 0 1.25")
            Dim f As Form1 = StartMain(0, 1)
            WaitUntil(Function() OnUI(f, Function() f.hm_.Text & " " & f.vahaMJ.Text) = "1,250 kg")
            Feed(devices, "0 0 0 12.5")
            WaitUntil(Function() OnUI(f, Function() f.hm_.Text) = "12,500")
            ' Assert.Single checks that the program asks for the decimal places once, even though
            ' the weight is read several times.
            Assert.Single(DeviceLog().Where(Function(l) l = "scale: decimal places"))
            CloseAll()
        Finally
            StopStub(devices)
        End Try
    End Sub

    <Fact>
    Public Sub Frames_ShortLinesUnknownStatusAndBadWeight()
        SetPorts(VolPort, ScalePort)
        Dim f As Form1 = StartMain(0, 0)
        ' Without the Devices stub, the test itself writes to the far ends of both port pairs, at
        ' the paths the stub uses by default.
        Using vol As New FileStream("/tmp/dev-vol", FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1),
              scale As New FileStream("/tmp/dev-scale", FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1)
            Dim send = Sub(port As Stream, text As String)
                           Dim b() As Byte = Encoding.ASCII.GetBytes(text)
                           port.Write(b, 0, b.Length)
                           port.Flush()
                       End Sub
            For i As Integer = 1 To 20
                ' These lines lack the MERENI prefix and the 60-character padding of the stub's
                ' frames. The sizes are expected to stay 0;0;0.
                send(vol, "X:100mm Y:100mm Z:100mm" & vbCr)
                Threading.Thread.Sleep(50)
            Next
            Assert.Equal("0;0;0", Sizes(f))
            ' This scale frame lacks the GS field, so the weight is expected to stay 0.
            send(scale, "ST,+   1.000 kg" & vbCr)
            Threading.Thread.Sleep(1000)
            Assert.Equal("0", OnUI(f, Function() f.hm_.Text))
            ' The unknown status OL is expected to show as "--" without taking the weight.
            send(scale, "OL,GS,+   9.999 kg" & vbCr)
            WaitUntil(Function() OnUI(f, Function() f.stat.Text) = "--")
            Assert.Equal("0", OnUI(f, Function() f.hm_.Text))
            ' A weight containing a letter is expected to be reported in errMess while the shown
            ' weight stays 0.
            send(scale, "ST,GS,+  1.0x0 kg" & vbCr)
            WaitUntil(Function() OnUI(f, Function() f.errMess.Text) <> "")
            Assert.Equal("0", OnUI(f, Function() f.hm_.Text))
        End Using
        ' APOST: a decimal-places reply and a weight reply too short to read are reported, and
        ' the next weight is still read.
        f = StartMain(0, 1)
        Using scale As New IO.Ports.SerialPort("/tmp/dev-scale")
            scale.Open()
            scale.Write("1" & vbCr)
            WaitUntil(Function() OnUI(f, Function() f.errMess.Text) <> "")
            ' errMess is cleared so that the next wait sees a new message, not the one left by
            ' "1".
            SetText(f.errMess, "")
            scale.Write("DP3" & vbCr)
            Threading.Thread.Sleep(1000)
            scale.Write("+1" & vbCr)
            WaitUntil(Function() OnUI(f, Function() f.errMess.Text) <> "")
            ' After the DP3 reply, "+01250kg" is expected to read as 1,250, which shows that the
            ' short reply "+1" didn't stop reading.
            scale.Write("+01250kg" & vbCr)
            WaitUntil(Function() OnUI(f, Function() f.hm_.Text) = "1,250")
            Threading.Thread.Sleep(500)
            ' The commands the program wrote to this end during the waits are dropped before the
            ' port closes.
            scale.DiscardInBuffer()
        End Using
        CloseAll()
    End Sub
End Class
