' Runs a measuring station: a volumetry sensor and a scale on two serial ports feed dimensions and
' weight into the form. An EAN lookup against a web service picks the product group and packaging,
' and sending posts the values to the service and stores them in a local SQL Server CE table. The
' serial DataReceived handlers run on a non-UI thread, parse frames according to TypCidla and
' ComProto, and reach the labels only through Invoke and the small up* methods. The scale handler
' can fire a volumetry measurement, with inWork as the shared latch. Form1_Load must run first: it
' reads the configuration, opens both ports, sends start commands and starts a background TCP
' server thread.
Imports System.ComponentModel
Imports System.IO.Ports
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Public Class Form1

    ''' <summary>
    ''' Default port names; Form1_Load overwrites both with the ComVolu and ComVaha configuration
    ''' values, so an empty configured value means that port is never opened.
    ''' </summary>
    Dim VolPort As String = "COM5"
    Dim ScalePort As String = "COM6"

    Dim ServerAddress As String = "http://volumetry.example:40100/VolumetryService/"

    ''' <summary>
    ''' Last weight passed to upVaha, kept as a number next to the formatted text in hm_.
    ''' </summary>
    Dim hmot As Double = 0
    ''' <summary>
    ''' A new client is created for each lookup or send. After an exception it is aborted rather
    ''' than closed, because closing a faulted channel throws again.
    ''' </summary>
    Dim MyService As WindowsApplication1.VolumetryService.WebServiceClient

    ''' <summary>
    ''' Volumetry sensor type from the Cidlo setting. 0 reads lines with X:/Y:/Z: tokens; 1 reads
    ''' X=/Y=/Z= tokens and has a calibration mode. It also sets the scale read timeout.
    ''' </summary>
    Dim TypCidla As Integer = 0
    ''' <summary>
    ''' Scale protocol from the Proto setting. 1 uses the four-character commands below with
    ''' ReadExisting parsing; any other value reads comma-separated lines up to CR.
    ''' </summary>
    Dim ComProto As Integer = 0

    ''' <summary>
    ''' True between a volumetry reply containing Cali and one containing Size. While set, readings
    ''' are used only to decide whether to restart measuring and are never displayed.
    ''' </summary>
    Dim Calib As Boolean = False
    ''' <summary>
    ''' Latch that allows one automatic volumetry trigger per item. It is set when a stable weight
    ''' fires "S" and cleared when the weight drops below 0.01.
    ''' </summary>
    Dim inWork As Boolean = False
    ''' <summary>
    ''' True while the reply to cmdCarka is still expected; the next protocol-1 frame is then read
    ''' as the decimal count, not as a weight.
    ''' </summary>
    Dim point As Boolean = False

    Public AppPath As String = ""

    ' Server
    Private t As Thread
    Private myPort As Integer
    Public Shared runServer As Boolean = False

    Public ReadOnly Property GetX()
        Get
            Return X_.Text
        End Get
    End Property
    Public ReadOnly Property GetY()
        Get
            Return Y_.Text
        End Get
    End Property
    Public ReadOnly Property GetZ()
        Get
            Return Z_.Text
        End Get
    End Property
    Public ReadOnly Property GetHm()
        Get
            Return hm_.Text
        End Get
    End Property
    Public ReadOnly Property GetRespData() As String
        Get
            ' Joins the displayed weight and dimensions with semicolons in the order weight, X, Y,
            ' Z, for example "1,250;116;80;40".
            Return hm_.Text & ";" & X_.Text & ";" & Y_.Text & ";" & Z_.Text
        End Get
    End Property

    Private Shared listener As HttpListener
    ' Client
    Dim Clitcp As TcpClient
    Dim tListener As TcpListener

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' Codes shorter than 3 characters after trimming are rejected before any service call is
        ' made.
        If EAN.Text.Trim.Length < 3 Then
            MsgBox("Vložte prosím EAN")
            Exit Sub
        End If
        MyService = New WindowsApplication1.VolumetryService.WebServiceClient

        ' A 12-character code gets a leading zero, so "123456789012" is looked up as
        ' "0123456789012".
        If EAN.Text.Trim.Length = 12 Then EAN.Text = "0" & EAN.Text.Trim


        Try
            MyService.Open()
            Dim ps As String = MyService.GetProductName(EAN.Text.Trim)
            ' A blank product name ends the lookup quietly; group and packaging dialogs appear
            ' only for a known product.
            If Not ps.Trim = "" Then
                polname.Text = ps.Trim
                Dim skupdata As String() = MyService.GetHandleCodes(EAN.Text.Trim)
                Dim skupview As Skupiny = New WindowsApplication1.Skupiny(skupdata)
                If skupview.ShowDialog() = DialogResult.OK Then
                    If Not skupview.idSkup = "" Then
                        polskup.Text = skupview.idSkup
                    End If
                End If
                skupview.Dispose()

                Dim packinfo As String() = MyService.GetPackagingTypes(EAN.Text.Trim)

                ' Here the service is closed and the method returns before EAN.Focus, unlike the
                ' other paths.
                If packinfo Is Nothing Then
                    MyService.Close()
                    MsgBox("Chybná nebo žádná odpověď serveru", MsgBoxStyle.Critical, "Chyba komunikace")
                    Exit Sub
                End If

                Dim packview As Baleni = New WindowsApplication1.Baleni(packinfo)
                If packview.ShowDialog() = DialogResult.OK Then
                    If Not packview.idPack = "" Then
                        polpack.Text = packview.idPack
                        ' Sending is enabled only after a packaging id is chosen; SendData
                        ' disables it again.
                        btn_send.Enabled = True
                    End If
                End If
                packview.Dispose()
            End If
            MyService.Close()

        Catch ex As Exception
            MyService.Abort()
            MsgBox("Chybná nebo žádná odpověď serveru", MsgBoxStyle.Critical, "Chyba komunikace")
        End Try
        EAN.Focus()


    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        AppPath = Application.StartupPath
        ' Protocol-1 weights default to two decimal places until the scale answers cmdCarka.
        desetinacarka = 2

        Dim leb As New Konfigurace
        If Konfigurace.isTrial Then
            ' When no trial days remain, the license dialog is shown and Load returns whatever the
            ' result. Ports, the server thread and the timer are then left unset; Cancel also
            ' exits the application.
            If Konfigurace.TrialPeriod - Konfigurace.TrialDays < 1 Then
                Text = Text & " - Trial verze vypršela."
                MsgBox("Vaše trial verze již vypršela. Prosím kontaktujte svého dodavatele.", MsgBoxStyle.Exclamation, "TRIAL")
                Dim lic As Licence = New Licence
                If lic.ShowDialog() = DialogResult.Cancel Then
                    Application.ExitThread()
                    Application.Exit()
                End If
                Exit Sub
            End If
        Else
            If Konfigurace.FyMacAddr = Konfigurace.MacAddr Then
            End If
        End If

        If Konfigurace.isTrial Then
            Text = Text & " - Trial verze zbývá : " & Konfigurace.TrialPeriod - Konfigurace.TrialDays
        End If

        ' The server loop blocks forever on AcceptTcpClient, so it gets its own background thread
        ' that does not keep the process alive after the form closes.
        t = New Thread(AddressOf ServerStart)
        t.IsBackground = True
        t.Start()

        Dim typ As String = Konfigurace.getKonf("Cidlo")
        ' nacteni typu cidla
        If IsNumeric(typ) Then
            TypCidla = CType(typ, Integer)
        End If

        ' protokol
        Dim proto As String = Konfigurace.getKonf("Proto")
        If IsNumeric(proto) Then
            ComProto = CType(proto, Integer)
        End If

        VolPort = Konfigurace.getKonf("ComVolu")
        ScalePort = Konfigurace.getKonf("ComVaha")


        ' Volumetrie
        If Not VolPort = "" Then
            VolSerial = New SerialPort(VolPort)

            ' Both ports use 9600 baud, 8 data bits by default, one stop bit, no parity and no
            ' handshake.
            VolSerial.BaudRate = 9600  '9600
            VolSerial.StopBits = StopBits.One
            VolSerial.Parity = Parity.None
            VolSerial.Handshake = Handshake.None
            ' The timeout limits blocking reads only. The volumetry handler uses ReadExisting,
            ' which returns at once.
            VolSerial.ReadTimeout = 300

            AddHandler VolSerial.DataReceived, AddressOf VolumeDataReceivedHandler
            Try
                VolSerial.Open()
            Catch exv As Exception
                MsgBox(exv.Message & vbCr & vbCr & Environment.StackTrace)
            End Try
        Else
            MsgBox("Prosím nastavte port volumetrie", MsgBoxStyle.Critical, "Chyba")
        End If

        ' Vaha
        If Not ScalePort = "" Then
            ScaleSerial = New SerialPort(ScalePort)

            ScaleSerial.BaudRate = 9600  '9600
            ScaleSerial.StopBits = StopBits.One
            ScaleSerial.Parity = Parity.None
            ScaleSerial.Handshake = Handshake.None

            ' The scale handler's ReadTo(vbCr) waits up to this timeout for a line end: 300 ms
            ' with sensor type 0, 1500 ms otherwise. Expiry throws and is shown in errMess.
            If TypCidla = 0 Then
                ScaleSerial.ReadTimeout = 300
            Else
                ScaleSerial.ReadTimeout = 1500
            End If

            AddHandler ScaleSerial.DataReceived, AddressOf ScaleDataReceivedHandler

            Try
                ScaleSerial.Open()
            Catch exs As Exception
                MsgBox(exs.Message & vbCr & vbCr & Environment.StackTrace)
            End Try
        Else
            MsgBox("Prosím nastavte port váhy", MsgBoxStyle.Critical, "Chyba")
        End If

        Timer1.Enabled = True

        ' Spojeni s DB pro kontrolu pristupu
        MyService = New WindowsApplication1.VolumetryService.WebServiceClient
        ' Opening and closing a client here only checks that the service is reachable; a failure
        ' is reported and startup continues.
        Try
            MyService.Open()
            MyService.Close()
        Catch cEx As Exception
            MyService.Abort()
            MsgBox(cEx.Message & vbCr & vbCr & Environment.StackTrace)
        End Try

        ' Start mereni
        If TypCidla = 1 Then
            ' Sensor type 1 gets "C" at startup. Errors are swallowed, including the null
            ' reference when the volumetry port was not configured.
            Try
                VolSerial.Write("C")
            Catch excx As Exception

            End Try
        End If

        ' kdyz je Carka nastaveni cidla, aktivuje se protokol
        If ComProto = 1 Then
            ' point must be set before the command is written, because the scale's answer can
            ' arrive on the DataReceived thread at any moment afterwards.
            point = True
            Try
                ScaleSerial.Write(cmdCarka)
            Catch excp As Exception

            End Try
        End If

        btn_send.Enabled = False

        EAN.Focus()

    End Sub


    ''' <summary>
    ''' Builds an eight-character 0/1 string with bit 0 first, because each bit is prepended while i
    ''' counts down. Byte 1 gives "10000000" and byte 128 gives "00000001".
    ''' </summary>
    Private Function byteToBits(ByVal byteToConvert As Byte) As String
        Dim mask As Byte = 1
        Dim maskMe As Byte = 0
        Dim result As String = ""
        byteToBits = ""
        For i As Integer = 7 To 0 Step -1
            mask = &H1
            maskMe = byteToConvert And (mask << (i And 7))
            If maskMe = 0 Then
                result = "0"
            Else
                result = "1"
            End If
            byteToBits = result & byteToBits
        Next
    End Function


    ''' <summary>
    ''' Runs on the serial port's event thread, so every label change goes through Invoke. Errors
    ''' are shown in errMess and never rethrown, since an exception here would escape the event
    ''' thread.
    ''' </summary>
    Private Sub ScaleDataReceivedHandler(ByVal sender As Object, ByVal e As SerialDataReceivedEventArgs)
        Dim sp As SerialPort = CType(sender, SerialPort)

        ' The 250 ms pause lets the rest of the frame arrive before it is read.
        System.Threading.Thread.Sleep(250)

        ' POKUD VAHA PODPORUJE PROTOKOL MT-SICS
        If ComProto = 1 Then
            Try
                Dim indata As String = sp.ReadExisting

                If point Then
                    Dim pdata() As String = indata.Split(vbCr)

                    ' The first CR-separated piece is parsed from its third character on. If that
                    ' rest is "3", weights get three decimal places from now on.
                    If IsNumeric(pdata(0).Substring(2)) Then
                        ' nastaveni metodou nastaveni carky
                        desetinacarka = CType(pdata(0).Substring(2), Integer)
                        point = False
                        ' po nastaveni prepareni protokolu na hmotnost
                        sp.Write(cmdHmot)
                    End If

                Else
                    ' vyhazani ridici sekvence od vahy 
                    Dim hmotnost As String = indata.Replace(Chr(&H11), "")
                    ' pokud vaha podporuje SICS protokol, tak musi vratit nazevjednotky hmotnosti, tento stav zde obchazime a prevadime si interne
                    hmotnost = hmotnost.Substring(1, 5)
                    ' carka

                    If desetinacarka > 0 Then
                        ' Takes the five characters after the first one and puts a comma before
                        ' the last desetinacarka digits. With "01234" and 2 this gives "012,34",
                        ' which the current culture must read as 12.34.
                        hmotnost = hmotnost.Substring(0, hmotnost.Length - desetinacarka) & "," & hmotnost.Substring(hmotnost.Length - desetinacarka, desetinacarka)
                    End If

                    If IsNumeric(hmotnost) Then
                        Invoke(New VahaDelegate(AddressOf upVaha), New Object() {CType(hmotnost, Double)})
                        ' This protocol frame carries no unit, so kg is always shown.
                        Invoke(New VahaMJDelegate(AddressOf upVahaMJ), New Object() {"kg"})
                    End If
                End If
            Catch exp As Exception
                Invoke(New MsgDelegate(AddressOf upMsg), New Object() {exp.Message})
            End Try
        Else

            Try

                ' ReadTo blocks until CR or the read timeout; a timeout lands in the outer Catch.
                Dim dt1 As String = sp.ReadTo(vbCr)
                ' jen kdyz nepracuje neco s vahou
                If Not ScaleWorker.IsBusy Then
                    Try
                        Dim rArr() As String = dt1.Split(",")

                        ' Only frames with exactly three comma fields are used, for example
                        ' "ST,GS,  +1.250 kg".
                        If rArr.Length = 3 Then

                            Select Case rArr(0).Trim
                                Case "ST"
                                    Invoke(New StatDelegate(AddressOf upStat), New Object() {rArr(0)})
                                Case "US"
                                    Invoke(New StatDelegate(AddressOf upStat), New Object() {rArr(0)})
                                Case Else
                                    ' An unknown status shows "--" and returns at once, so the
                                    ' buffers are not discarded at the end of this method.
                                    Invoke(New StatDelegate(AddressOf upStat), New Object() {"--"})
                                    ' neznamy stav - vracime z funkce
                                    Exit Sub
                            End Select

                            Dim per() As String = Split(rArr(2), " ")
                            Dim jednotka As String = per(per.Length - 1)
                            ' The unit is the last space-separated token of the third field.
                            ' Spaces and '+' are stripped, '.' becomes ',', and the unit is
                            ' removed: "  +1.250 kg" gives unit "kg" and "1,250", i.e. 1.25.
                            Dim hmotnost = rArr(2).Replace(" ", "").Replace("+", "").Replace(".", ",").Replace(jednotka, "")

                            Invoke(New VahaDelegate(AddressOf upVaha), New Object() {CType(hmotnost, Double)})
                            Invoke(New VahaMJDelegate(AddressOf upVahaMJ), New Object() {jednotka})


                            ' pokud je vaha v nule, preni hmotnost
                            If CType(hmotnost, Double) < 0.01 Then
                                ' A weight under 0.01, such as an empty platform, re-arms the
                                ' automatic trigger for the next item.
                                inWork = False
                            Else
                                If rArr(0) = "ST" Then
                                    ' With PoUstaleni set to "A", the first stable (ST) non-zero
                                    ' weight sends "S" to the volumetry port once; unstable
                                    ' readings never trigger it.
                                    If Konfigurace.getKonf("PoUstaleni") = "A" Then
                                        If Not inWork Then
                                            inWork = True
                                            VolSerial.Write("S")
                                        End If
                                    End If
                                End If
                            End If

                        End If
                    Catch ex As Exception

                        Invoke(New MsgDelegate(AddressOf upMsg), New Object() {ex.Message})
                    End Try
                End If

            Catch exlx As Exception
                Invoke(New MsgDelegate(AddressOf upMsg), New Object() {exlx.Message})
            End Try
        End If

        ' Anything left after the parsed line is thrown away so the next event starts on a fresh
        ' frame.
        sp.DiscardInBuffer()
        sp.DiscardOutBuffer()
        ' Kdyz je vahou mereno, tak se nadefinuje vypisovani automaticke hmotnosti
        ' kdyz je Hmotnost nastaveni cidla, aktivuje se zpet vypisovani automatickych hodnot
        If ComProto = 1 Then sp.Write(cmdHmot)


    End Sub


    Private Sub VolumeDataReceivedHandler(ByVal sender As Object, ByVal e As SerialDataReceivedEventArgs)

        Dim sp As SerialPort = CType(sender, SerialPort)
        Dim rString As String

        ' Type 0 drops whatever is buffered and waits 200 ms, so only data that arrives after the
        ' event is parsed. Type 1 keeps the buffer and waits 400 ms for the frame to complete.
        If TypCidla = 0 Then
            sp.DiscardInBuffer()
            System.Threading.Thread.Sleep(200)
        Else
            System.Threading.Thread.Sleep(400)
        End If


        Dim indata As String = sp.ReadExisting

        rString = ""
        Dim xx As String = ""
        Dim yy As String = ""
        Dim zz As String = ""


        Select Case TypCidla
            Case 0
                Dim vh As String() = indata.Split(vbCr)
                ' Lines are scanned from the newest back, and only the first line longer than 50
                ' characters is parsed. Shorter or partial lines are ignored, and an earlier full
                ' line is never mixed in.
                For f As Integer = vh.Length - 1 To 0 Step -1
                    If vh(f).Length > 50 Then
                        Dim rdp As String() = vh(f).Split(" ")
                        For Each rs As String In rdp
                            If rs.IndexOf("X:") = 0 Then
                                ' Tokens look like "X:120mm"; removing the prefix and "mm" leaves
                                ' "120".
                                xx = rs.Replace("X:", "").Replace("mm", "") : rString = rs & ";"
                            End If
                            If rs.IndexOf("Y:") = 0 Then
                                yy = rs.Replace("Y:", "").Replace("mm", "") : rString = rs & ";"
                            End If
                            If rs.IndexOf("Z:") = 0 Then
                                zz = rs.Replace("Z:", "").Replace("mm", "") : rString = rs & vbCrLf
                            End If
                        Next
                        Exit For
                    End If
                Next

            Case 1
                ' kdyz nepracuje prepnuti pousteni mereni
                If Not indata = "" Then
                    ' Size is tested after Cali, so a block containing both words leaves
                    ' calibration mode off.
                    If indata.IndexOf("Cali") >= 0 Then Calib = True
                    If indata.IndexOf("Size") >= 0 Then Calib = False

                    Dim pBuf As String()
                    pBuf = indata.Split(" ")
                    ' Two or fewer space-separated tokens cannot hold all three axes, so the frame
                    ' is skipped.
                    If pBuf.Length > 2 Then
                        For Each rs As String In pBuf
                            If rs.IndexOf("X=") = 0 Then
                                xx = rs.Replace("X=", "").Replace("mm", "") : rString = rs & ";"
                            End If
                            If rs.IndexOf("Y=") = 0 Then
                                yy = rs.Replace("Y=", "").Replace("mm", "") : rString = rs & ";"
                            End If
                            If rs.IndexOf("Z=") = 0 Then
                                zz = rs.Replace("Z=", "").Replace("mm", "") : rString = rs & vbCrLf
                            End If
                        Next
                    End If
                    ' kontrola, pokud bylo prave zapnuto mereni, (po kalibraci) tak se to zapne, jinak ne
                    If Calib Then
                        ' In calibration mode, a complete reading reports "Error" if any axis
                        ' shows it. Three numeric axes restart measuring with "S" and start
                        ' LaserTM.
                        If Not xx = "" And Not yy = "" And Not zz = "" Then
                            ' test na kontrolu chyb
                            If xx = "Error" Or yy = "Error" Or zz = "Error" Then
                                MsgBox("Kalibrace čidel se nezdařila!", MsgBoxStyle.Critical, "Kalibrace")
                            End If

                            sp.DiscardInBuffer()
                            sp.DiscardOutBuffer()
                            If IsNumeric(xx) And IsNumeric(yy) And IsNumeric(zz) Then
                                sp.DiscardInBuffer()
                                sp.DiscardOutBuffer()
                                VolSerial.Write("S")
                                LaserTM.Enabled = True
                                LaserTM.Start()

                            End If
                        End If
                        ' v pripade kalbrace nerespektuje naplneni
                        xx = ""
                        ' Clearing all three values makes the display step below skip calibration
                        ' readings.
                        yy = ""
                        zz = ""
                    End If

                End If
        End Select


        If Not xx = "" And Not yy = "" And Not zz = "" Then
            ' Numeric values are converted to Double and back to strings in the current culture
            ' format. Any non-numeric axis, such as "Error" from a type-0 line, shows 0 on all
            ' three axes.
            If IsNumeric(xx) And IsNumeric(yy) And IsNumeric(zz) Then
                xx = CDbl(xx)
                yy = CDbl(yy)
                zz = CDbl(zz)
                Dim ll(2) As String
                ll(0) = xx
                ll(1) = yy
                ll(2) = zz
                ' The three-element String array is passed as Invoke's argument array, so its
                ' elements become x, y and z of upVolumet.
                Invoke(New XYZDelegate(AddressOf upVolumet), ll)
            Else
                Dim ll(2) As String
                ll(0) = 0
                ll(1) = 0
                ll(2) = 0
                Invoke(New XYZDelegate(AddressOf upVolumet), ll)
            End If
            sp.DiscardInBuffer()
            sp.DiscardOutBuffer()
        End If

    End Sub


    Delegate Sub XYZDelegate(ByVal x As String, ByVal y As String, ByVal z As String)

    Private Sub upVolumet(ByVal x As String, ByVal y As String, ByVal z As String)

        ' Readings above 3 have xyzConst subtracted: 120 is shown as 116. Values of 3 or less,
        ' including the zeros for a bad reading, are shown unchanged.
        If CType(x, Double) > 3 Then x = CType(x, Double) - xyzConst
        If CType(y, Double) > 3 Then y = CType(y, Double) - xyzConst
        If CType(z, Double) > 3 Then z = CType(z, Double) - xyzConst

        X_.Text = x
        Y_.Text = y
        Z_.Text = z
    End Sub


    Delegate Sub VahaDelegate(ByVal hm As Double)
    Delegate Sub VahaMJDelegate(ByVal mj As String)
    Dim xyzConst As Integer = 4 ' odecteni rozdilu mezi vyskou rukojeti a plosinou, output

    Private Sub upVaha(ByVal pvaha As Double)
        hmot = pvaha
        ' N3 shows three decimals with group separators, for example 1234.5 as "1 234,500" in a
        ' Czech culture; btn_send_Click later parses this text back.
        hm_.Text = pvaha.ToString("N3")
    End Sub

    Delegate Sub StatDelegate(ByVal pstat As String)
    Private Sub upStat(ByVal pstat As String)
        stat.Text = pstat
    End Sub

    Private Sub upVahaMJ(ByVal vMJ As String)

        vahaMJ.Text = vMJ

    End Sub


    ''' <summary>
    ''' Uppercases the text and removes spaces, commas and the letters A–Z; digits, '.', '+' and '-'
    ''' remain. " +1.250 kg" gives "+1.250".
    ''' </summary>
    Private Function RemoveAlphaChars(ByVal str As String) As String
        Dim s As String = ""
        s = str.ToUpper
        s = s.Replace(" ", "")
        s = s.Replace(",", "")

        For i As Integer = Asc("A") To Asc("Z")
            s = s.Replace(Chr(i), "")
        Next

        Return s

    End Function


    ''' <summary>
    ''' Background-worker version of the X:/Y:/Z: token parse. Missing axes are passed to upVolumet
    ''' as empty strings.
    ''' </summary>
    Private Sub XYZWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles XYZWorker.DoWork
        Dim indata As String = CType(e.Argument, String)

        Dim rString As String = ""

        Dim xx As String = ""
        Dim yy As String = ""
        Dim zz As String = ""

        If Not indata = "" Then
            Dim vh As String() = indata.Split(" ")
            For Each rs As String In vh
                If rs.IndexOf("X:") = 0 Then
                    xx = rs.Replace("X:", "").Replace("mm", "") : rString = rs & ";"
                End If
                If rs.IndexOf("Y:") = 0 Then
                    yy = rs.Replace("Y:", "").Replace("mm", "") : rString = rs & ";"
                End If
                If rs.IndexOf("Z:") = 0 Then
                    zz = rs.Replace("Z:", "").Replace("mm", "") : rString = rs & vbCrLf
                End If
            Next
            Invoke(New XYZDelegate(AddressOf upVolumet), New Object() {xx, yy, zz})
        End If
    End Sub

    Private Sub ScaleWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ScaleWorker.DoWork
        Dim indata As String = CType(e.Argument, String)

        If Not indata = "" Then
            Dim vh As String()
            ' Frames of 12 characters or fewer, or with fewer than three comma fields, are
            ' ignored. Only a first field beginning with S is treated as a weight.
            If indata.Length > 12 Then
                Try
                    vh = indata.Split(",")
                    If vh.Length > 2 Then
                        Try
                            If vh(0).Trim.Substring(0, 1) = "S" Then
                                Try
                                    Dim hodnota As String = vh(2)
                                    ' The unit is taken as the last two characters of the third
                                    ' field, and the number as that field stripped by
                                    ' RemoveAlphaChars with '.' turned into ','. "  +1.250 kg"
                                    ' gives "kg" and 1.25.
                                    Dim jednotka As String = hodnota.Substring(hodnota.Length - 2)

                                    If IsNumeric(RemoveAlphaChars(hodnota).Trim.Replace(".", ",")) Then
                                        Invoke(New VahaDelegate(AddressOf upVaha), New Object() {CType(RemoveAlphaChars(hodnota).Trim.Replace(".", ","), Double)})
                                        Invoke(New VahaMJDelegate(AddressOf upVahaMJ), New Object() {jednotka})
                                    End If
                                Catch ex As Exception
                                    Invoke(New MsgDelegate(AddressOf upMsg), New Object() {ex.Message})
                                End Try
                            End If
                        Catch ex1 As Exception
                            Invoke(New MsgDelegate(AddressOf upMsg), New Object() {ex1.Message})
                        End Try
                    End If

                Catch ex2 As Exception
                    indata = ""
                    Invoke(New MsgDelegate(AddressOf upMsg), New Object() {ex2.Message})
                End Try
            End If
        End If
    End Sub


    Delegate Sub MsgDelegate(ByVal msg As String)

    Private Sub upMsg(ByVal msg As String)
        errMess.Text = msg
    End Sub


    ''' <summary>
    ''' Closes the serial port passed as the argument on a worker thread, so a slow close does not
    ''' block the UI; failures go to errMess.
    ''' </summary>
    Private Sub ClosePortWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ClosePortWorker.DoWork
        Dim sp As SerialPort = CType(e.Argument, SerialPort)
        Try
            sp.Close()
        Catch ex As Exception
            Invoke(New MsgDelegate(AddressOf upMsg), New Object() {ex.Message})
        End Try
    End Sub


    Friend WithEvents VolSerial As SerialPort
    Friend WithEvents ScaleSerial As SerialPort

    ''' <summary>
    ''' cmdHmot and cmdStat hold the same four characters.
    ''' </summary>
    Private cmdHmot = Chr(&H23) & Chr(&H00) & Chr(&H10) & Chr(&H0A)
    ''' <summary>
    ''' Sent at startup under protocol 1; the scale's reply is read by the point branch of the scale
    ''' handler to set desetinacarka.
    ''' </summary>
    Private cmdCarka = Chr(&H23) & Chr(&H0) & Chr(&H1C) & Chr(&H0A)
    Private cmdZero = Chr(&H23) & Chr(&H00) & Chr(&H14) & Chr(&H0A)
    Private cmdTare = Chr(&H23) & Chr(&H00) & Chr(&H20) & Chr(&H0A)
    Private cmdStat = Chr(&H23) & Chr(&H00) & Chr(&H10) & Chr(&H0A)

    ''' <summary>
    ''' Number of trailing digits of a protocol-1 weight that belong after the decimal comma.
    ''' </summary>
    Private desetinacarka As Integer = 0



    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

    End Sub

    Private Sub btn_send_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_send.Click

        ' Each display is checked with '.' turned into ',', so the check depends on the current
        ' culture reading ',' as the decimal separator.
        If Not IsNumeric(X_.Text.Replace(".", ",")) Then
            MsgBox("Hodnota X není číslo", MsgBoxStyle.Critical, "Chyba")
            Exit Sub
        End If
        If Not IsNumeric(Y_.Text.Replace(".", ",")) Then
            MsgBox("Hodnota Y není číslo", MsgBoxStyle.Critical, "Chyba")
            Exit Sub
        End If
        If Not IsNumeric(Z_.Text.Replace(".", ",")) Then
            MsgBox("Hodnota Z není číslo", MsgBoxStyle.Critical, "Chyba")
            Exit Sub
        End If
        If Not IsNumeric(hm_.Text.Replace(".", ",")) Then
            MsgBox("Hmotnost není číslo", MsgBoxStyle.Critical, "Chyba")
            Exit Sub
        End If


        Dim valX As Double
        Dim valY As Double
        Dim valZ As Double
        Dim valHm As Double

        Dim valEAN As String
        Dim valSkup As String
        Dim valPkg As String


        Try
            valX = CType(X_.Text.Replace(".", ","), Double)
            valY = CType(Y_.Text.Replace(".", ","), Double)
            valZ = CType(Z_.Text.Replace(".", ","), Double)
            valHm = CType(hm_.Text.Replace(".", ","), Double)
            valEAN = EAN.Text
            valSkup = polskup.Text
            valPkg = polpack.Text
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Chyba")
            Exit Sub
        End Try

        SendData(valX, valY, valZ, valHm, valEAN, valSkup, valPkg)

        EAN.Focus()

    End Sub



    Private Sub SendData(ByVal valX As Double, ByVal valY As Double, ByVal valZ As Double, ByVal valHm As Double, ByVal valEAN As String, ByVal valSkup As String, ByVal valPkg As String)

        ' A zero sum, such as the 0/0/0 shown after a bad volumetry reading, means no item was
        ' measured, and nothing is sent or stored.
        If valX + valY + valZ = 0 Then
            MsgBox("Vložte prosím zboží.", MsgBoxStyle.Critical, "Chyba")
            Exit Sub
        End If

        Dim chyba As String = ""
        Dim cmd As String

        MyService = New WindowsApplication1.VolumetryService.WebServiceClient
        ' Kontrola pripojeni web sluzby
        Try
            MyService.Open()
            Dim tmp As WindowsApplication1.VolumetryService.ResultInfo = MyService.UpdateValues(valX, valY, valZ, valHm, valEAN, valSkup, valPkg)
            MyService.Close()
            ' A Nothing result stops here and nothing is logged locally. An exception does not
            ' stop here: its message is stored in chyba, shown for 3 s unless another one is
            ' still showing, and the row is still logged.
            If tmp Is Nothing Then
                MsgBox("Chybná nebo žádná odpověď serveru", MsgBoxStyle.Critical, "Chyba komunikace")
                Exit Sub
            End If
        Catch ex As Exception
            chyba = ex.Message
            MyService.Abort()
            If Not MessWorker1.IsBusy Then MessWorker1.RunWorkerAsync(ex.Message)
        End Try

        ' Ulozeni mereni
        cmd = "insert into volumetrie (datum, hmot, x, y, z, ean, popis, grp, errMess, pkg) values ("
        ' The timestamp is built from unpadded parts, so 9:05:07 is written as "9:5:7".
        cmd = cmd & "'" & Now.Year & "-" & Now.Month & "-" & Now.Day & " " & Now.Hour & ":" & Now.Minute & ":" & Now.Second & "', "
        ' Numbers go into the SQL text with '.' as separator, replacing the culture comma; text
        ' fields are bound as parameters instead.
        cmd = cmd & valHm.ToString.Replace(",", ".") & ", "
        cmd = cmd & valX.ToString.Replace(",", ".") & ", "
        cmd = cmd & valY.ToString.Replace(",", ".") & ", "
        cmd = cmd & valZ.ToString.Replace(",", ".") & ", "
        cmd = cmd & "@ean, "
        cmd = cmd & "@popis, "
        cmd = cmd & "@grp, "
        cmd = cmd & "@errMess,"
        cmd = cmd & "@pkg)"

        Dim conn As New SqlServerCe.SqlCeConnection(database.ConnString)
        Dim cmdp As New SqlServerCe.SqlCeCommand(cmd, conn)
        cmdp.Parameters.AddWithValue("@ean", valEAN)
        cmdp.Parameters.AddWithValue("@popis", polname.Text)
        cmdp.Parameters.AddWithValue("@grp", valSkup)
        cmdp.Parameters.AddWithValue("@errMess", chyba)
        cmdp.Parameters.AddWithValue("@pkg", valPkg)

        Try
            conn.Open()
            ' The insert is run through ExecuteScalar and its return value is ignored. The
            ' connection is closed and disposed in Finally, even when the insert fails.
            cmdp.ExecuteScalar()

        Catch EX As Exception
            MsgBox("Chyba vykonání příkazu: " & cmd & vbCr & vbCr & EX.Message, MsgBoxStyle.Critical, "Chyba")
        Finally
            conn.Close()
            conn.Dispose()
        End Try

        ' The form is cleared even when the local insert failed. Packaging stays filled, but
        ' sending stays disabled until the next EAN lookup picks packaging again.
        EAN.Text = ""
        polname.Text = ""
        polskup.Text = ""

        btn_send.Enabled = False
    End Sub

    Private Sub MessWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles MessWorker1.DoWork
        Dim errm As String = CType(e.Argument, String)
        Invoke(New MsgDelegate(AddressOf upMsg), New Object() {errm})
        ' The error stays visible for 3 s and is then cleared. MessWorker1 stays busy during the
        ' sleep, which blocks a second message from starting.
        System.Threading.Thread.Sleep(3000)
        Invoke(New MsgDelegate(AddressOf upMsg), New Object() {""})
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If MsgBox("Opravdu ukončit aplikaci?", MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation, "Konec?") = MsgBoxResult.Yes Then
            Me.Dispose()
            Application.Exit()
        End If

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim proto As New protokol
        proto.ShowDialog()
        EAN.Focus()
    End Sub


    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim nast As New nastaveni
        If nast.ShowDialog() = DialogResult.OK Then
            Application.ExitThread()
            ' The application restarts after the settings dialog returns OK, because ports, sensor
            ' type and protocol are read only in Form1_Load.
            Application.Restart()
        End If
        EAN.Focus()
    End Sub


    Private Sub TimerW_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerW.Tick
        ' The panel is re-enabled and the timer stops only when all three dimensions and the
        ' weight read exactly 0.
        If CType(X_.Text, Double) = 0 And CType(Y_.Text, Double) = 0 And CType(Z_.Text, Double) = 0 And CType(hm_.Text, Double) = 0 Then
            Panel3.Enabled = True
            TimerW.Enabled = False
        End If
    End Sub

    Private Sub EAN_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EAN.TextChanged

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim rucni As New RucniVstup
        If rucni.ShowDialog() = DialogResult.OK Then
            Dim valX As Double
            Dim valY As Double
            Dim valZ As Double
            Dim valHm As Double

            Dim valEAN As String
            Dim valSkup As String
            Dim valPkg As String
            Try
                valX = rucni.X
                valY = rucni.Y
                valZ = rucni.Z
                valHm = rucni.HM
                valEAN = EAN.Text
                valSkup = polskup.Text
                valPkg = polpack.Text
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Chyba")
                Exit Sub
            End Try

            SendData(valX, valY, valZ, valHm, valEAN, valSkup, valPkg)

            EAN.Focus()
        End If

    End Sub

    Private Sub LaserTM_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LaserTM.Tick
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' "C" is written and then "S", and inWork ends up False, so the next stable weight can
        ' trigger the sensor again.
        inWork = True
        VolSerial.Write("C")
        inWork = False
        VolSerial.Write("S")
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' A manual measurement start applies only to sensor type 1; write errors, including a
        ' missing port, are ignored.
        If TypCidla = 1 Then
            Try
                VolSerial.Write("S")
            Catch ex As Exception

            End Try
        End If
    End Sub


    Private Sub ServerStart()
        ' Listens on port 80 on every local interface. If Start fails, for example because the
        ' port is taken, the Catch shows a message and the thread ends.
        tListener = New TcpListener(IPAddress.Any, 80)
        Try

            tListener.Start()
            Console.WriteLine("Server Started")
            Dim counter As Integer

            counter = 0
            ' The accept loop runs only when no connection is already pending at startup.
            If Not tListener.Pending Then
                Do
                    counter += 1
                    Try
                        Clitcp = tListener.AcceptTcpClient()
                    Catch soc As SocketException
                        Console.WriteLine(soc.ErrorCode & " / " & soc.Message)
                    End Try
                    Console.WriteLine("Client No:" & Convert.ToString(counter) & " started!")
                    Dim mre As ManualResetEvent = New ManualResetEvent(False)
                    ' Each accepted client gets a fresh unsignalled ManualResetEvent and the
                    ' running counter as its name, and is then passed to handleClient.
                    Dim hClient As New handleClient(mre)
                    hClient.startClient(Clitcp, Convert.ToString(counter))

                Loop While True

            Else
                Console.WriteLine("Server not work")
            End If
            Clitcp.Close()
            tListener.Stop()

        Catch ex As Exception
            MsgBox("Nelze spustit službu server, port 80 je obsazen", MsgBoxStyle.Critical, "Chyba")
        End Try


    End Sub
    ' Client
    Private MyNetworkStream As NetworkStream


    Private Const BUFFER_SIZE As Integer = 2048
    ''' <summary>
    ''' VB array bounds are inclusive, so this buffer holds BUFFER_SIZE + 1 bytes.
    ''' </summary>
    Private Buffer(BUFFER_SIZE) As Byte
    Dim Text_buffer As String
End Class
