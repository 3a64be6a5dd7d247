Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Threading
Imports Npgsql

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's windows on a UI thread of their own, as the program does, and finds and
''' answers the dialogs and message boxes they open; starts the stand-ins from stubs/.
''' </summary>
Public Module Station
    ''' <summary>
    ''' Root is found by walking up from the test binaries until a folder holds stubs.
    ''' </summary>
    Public ReadOnly Root As String = FindRoot()
    Public Const VolPort As String = "/dev/ttyUSB90"
    Public Const ScalePort As String = "/dev/ttyUSB91"

    Private Function FindRoot() As String
        Dim d As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until Directory.Exists(Path.Combine(d, "stubs"))
            ' TrimEnd makes a path with a trailing slash step to its parent: "/a/b/bin/" becomes
            ' "/a/b/bin" and then "/a/b".
            d = Path.GetDirectoryName(d.TrimEnd("/"c))
        Loop
        Return d
    End Function

    ''' <summary>Runs work on a new UI thread; the thread ends when work returns.</summary>
    Public Function RunUI(ByVal work As ThreadStart) As Thread
        Dim t As New Thread(work)
        ' WinForms dialogs need an STA thread. Making it a background thread means a window that
        ' never closes does not keep the test process alive.
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        Return t
    End Function

    ''' <summary>
    ''' Every main window StartMain opened is kept, so CloseAll can close their serial ports once
    ''' all windows are gone.
    ''' </summary>
    Private ReadOnly started As New List(Of Form1)

    ''' <summary>Saves the settings, starts the main window as the program does and waits until
    ''' it has loaded, answering the messages expected on the way.</summary>
    Public Function StartMain(ByVal cidlo As Integer, ByVal proto As Integer, ByVal ParamArray messages As String()) As Form1
        ' Closing first keeps a window left by an earlier test from matching the waits below.
        CloseAll()
        MonoStart.Prepare()
        Konfigurace.setKonf("Cidlo", cidlo)
        Konfigurace.setKonf("Proto", proto)
        ' When port 80 is already busy and the caller listed no port-80 message, that message is
        ' expected anyway and answered here.
        Dim portTaken As Boolean = PortInUse(80) And Not messages.Any(Function(m) m.Contains("port 80"))
        Dim f As Form1 = Nothing
        RunUI(Sub()
                  f = New Form1()
                  Application.Run(f)
              End Sub)
        If portTaken Then Answer("port 80")
        ' Each Answer waits for its box and for that box to close, so messages must be listed in
        ' the order the program shows them.
        For Each m As String In messages
            Answer(m)
        Next
        ' f is set on the UI thread, so the wait checks both that it exists and that it is
        ' visible.
        WaitUntil(Function() f IsNot Nothing AndAlso f.Visible)
        started.Add(f)
        ' Returns only once the send button is disabled, the state every test expects before its
        ' first lookup.
        WaitUntil(Function() Not OnUI(f, Function() f.btn_send.Enabled))
        Return f
    End Function

    Public Function SetPorts(ByVal vol As String, ByVal scale As String) As Boolean
        ' And evaluates all three calls, so every setting is written even when one fails;
        ' PoUstaleni is always set to "N".
        Return Konfigurace.setKonf("ComVolu", vol) And Konfigurace.setKonf("ComVaha", scale) And Konfigurace.setKonf("PoUstaleni", "N")
    End Function

    ''' <summary>Closes what an earlier test left open, newest first.</summary>
    Public Sub CloseAll()
        ' Each pass closes only the newest open form and returns False, so WaitUntil repeats every
        ' 200 ms plus its own poll until nothing is open, up to 15 seconds.
        WaitUntil(Function()
                      Dim open As Form() = OpenForms()
                      If open.Length = 0 Then
                          ' A closed window's process would have ended and let its ports go.
                          For Each old As Form1 In started
                              If old.VolSerial IsNot Nothing Then old.VolSerial.Close()
                              If old.ScaleSerial IsNot Nothing Then old.ScaleSerial.Close()
                          Next
                          started.Clear()
                          Return True
                      End If
                      Dim f As Form = open.Last()
                      Try
                          ' Message boxes are closed by setting DialogResult, and other forms by
                          ' Close, both on their own thread. A form can vanish between listing and
                          ' invoking, so failures here are ignored.
                          If f.GetType().Name = "MessageBoxForm" Then f.BeginInvoke(Sub() f.DialogResult = DialogResult.Cancel) Else f.BeginInvoke(Sub() f.Close())
                      Catch ex As Exception
                      End Try
                      Thread.Sleep(200)
                      Return False
                  End Function)
    End Sub

    ''' <summary>
    ''' Searches depth first through nested containers and returns the first button with that text,
    ''' or Nothing.
    ''' </summary>
    Public Function ButtonNamed(ByVal parent As Control, ByVal text As String) As Button
        For Each c As Control In parent.Controls
            If TypeOf c Is Button AndAlso c.Text = text Then Return c
            Dim inner As Button = ButtonNamed(c, text)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    ''' <summary>Looks the EAN up (Hledat) and picks a group and a packaging in the dialogs.</summary>
    Public Sub LookUp(ByVal f As Form1, ByVal ean As String, Optional ByVal group As String = Nothing, Optional ByVal pack As String = Nothing)
        SetText(f.EAN, ean)
        Click(f.Button1)
        ' When a group or packaging is omitted, no dialog is waited for, so the lookup must not
        ' open one.
        If group IsNot Nothing Then Choose(Of Skupiny)(group)
        If pack IsNot Nothing Then Choose(Of Baleni)(pack)
    End Sub

    Public Sub Choose(Of T As Form)(ByVal text As String)
        Dim dlg As T = WaitFor(Of T)()
        Click(OnUI(dlg, Function() ButtonNamed(dlg, text)))
        ' Waiting for the dialog to close keeps a following Choose from finding the same dialog
        ' again.
        WaitUntil(Function() Not OpenForms().Contains(dlg))
    End Sub

    ''' <summary>
    ''' A port counts as taken only when binding it throws a SocketException.
    ''' </summary>
    Public Function PortInUse(ByVal port As Integer) As Boolean
        Dim l As New TcpListener(IPAddress.Any, port)
        Try
            l.Start()
            l.Stop()
            Return False
        Catch ex As SocketException
            Return True
        End Try
    End Function

    Public Function OpenForms() As Form()
        Do
            Try
                ' Another UI thread can open or close a form during enumeration, which throws
                ' InvalidOperationException; the loop simply reads the list again.
                Return Application.OpenForms.Cast(Of Form)().ToArray()
            Catch ex As InvalidOperationException
                ' The list changed while it was read.
            End Try
        Loop
    End Function

    Public Function WaitFor(Of T As Form)(Optional ByVal match As Func(Of T, Boolean) = Nothing) As T
        Dim found As T = Nothing
        WaitUntil(Function()
                      ' Only visible forms count, and the optional match narrows them. The first
                      ' one in Application.OpenForms order is taken.
                      found = OpenForms().OfType(Of T)().FirstOrDefault(Function(f) f.Visible AndAlso (match Is Nothing OrElse match(f)))
                      Return found IsNot Nothing
                  End Function)
        Return found
    End Function

    ''' <summary>
    ''' Polls every 50 ms. On timeout the exception lists every open form and message text to show
    ''' what was on screen.
    ''' </summary>
    Public Sub WaitUntil(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 15)
        Dim limit As Date = Now.AddSeconds(seconds)
        Do Until condition()
            If Now > limit Then Throw New TimeoutException("Nedočkali jsme se; otevřeno: " & String.Join(" | ", OpenForms().Select(Function(f) f.GetType().Name & " " & f.Text)) & " | zprávy: " & String.Join(" | ", Messages()))
            Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>Waits for a message box whose text holds the words, answers it, returns its text.</summary>
    Public Function Answer(ByVal words As String, Optional ByVal result As DialogResult = DialogResult.OK) As String
        ' Message boxes are recognised by the type name "MessageBoxForm", so this depends on the
        ' WinForms implementation in use.
        Dim box As Form = WaitFor(Of Form)(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso MessageText(f).Contains(words))
        Dim text As String = MessageText(box)
        ' Setting DialogResult on the box's own thread ends its modal loop and closes it.
        box.BeginInvoke(Sub() box.DialogResult = result)
        WaitUntil(Function() Not OpenForms().Contains(box))
        Return text
    End Function

    Public Function MessageText(ByVal box As Form) As String
        ' The text is read by reflection from the non-public instance field msgbox_text.
        Return CStr(box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(box))
    End Function

    Public Function Messages() As String()
        Return OpenForms().Where(Function(f) f.GetType().Name = "MessageBoxForm").Select(AddressOf MessageText).ToArray()
    End Function

    Public Sub Click(ByVal b As Button)
        ' Waits until the button can be selected, then clicks on its own thread without waiting
        ' for the handler to finish.
        WaitUntil(Function() OnUI(b, Function() b.CanSelect))
        b.BeginInvoke(Sub() b.PerformClick())
    End Sub

    Public Function OnUI(Of R)(ByVal c As Control, ByVal f As Func(Of R)) As R
        ' Invoke runs f on the control's UI thread and blocks until it returns.
        Return CType(c.Invoke(f), R)
    End Function

    Public Sub SetText(ByVal c As Control, ByVal text As String)
        c.Invoke(Sub() c.Text = text)
    End Sub

    Public Function Readings(ByVal f As Form1) As String
        ' GetRespData is read on the window's thread.
        Return OnUI(f, Function() f.GetRespData)
    End Function

    ''' <summary>Starts a stand-in from stubs/ (built beside the tests); its console input is ours,
    ''' its output goes to NAME.log beside it.</summary>
    Public Function StartStub(ByVal name As String, ByVal ParamArray args As String()) As Process
        Dim dir As String = Path.Combine(Root, "stubs", name, "bin", "Debug", "net48")
        Dim log As String = Path.Combine(dir, name & ".log")
        ' The old log is deleted first, so the wait below sees only this run's output.
        File.Delete(log)
        Dim psi As New ProcessStartInfo("sh", "-c 'exec mono " & name & ".exe " & String.Join(" ", args) & " > " & name & ".log 2>&1'")
        psi.WorkingDirectory = dir
        psi.UseShellExecute = False
        psi.RedirectStandardInput = True
        Dim p As Process = Process.Start(psi)
        WaitUntil(Function() File.Exists(log) AndAlso New FileInfo(log).Length > 0)
        Return p
    End Function

    Public Sub StopStub(ByVal p As Process)
        ' Kill runs only while the process lives. WaitForExit makes sure it is gone before the
        ' caller continues.
        If Not p.HasExited Then p.Kill()
        p.WaitForExit()
    End Sub

    Public Function StartService() As Process
        Return StartStub("VolumetryService")
    End Function

    Public Function ServiceRecords() As String()
        Dim f As String = Path.Combine(Root, "stubs", "VolumetryService", "bin", "Debug", "net48", "zaznamy.txt")
        ' No record file yet means no records, so an empty array is returned.
        If Not File.Exists(f) Then Return New String() {}
        Return File.ReadAllLines(f)
    End Function

    ''' <summary>The rows of the local database, newest last, as "ean;popis;grp;x;y;z;hmot;errMess;pkg".</summary>
    Public Function Rows() As List(Of String)
        Dim list As New List(Of String)
        Using conn As New NpgsqlConnection(database.ConnString)
            conn.Open()
            ' Ordering by id gives insertion order. Each value goes through ToString, so a null
            ' column becomes an empty field, as in ";0,125;;OBL".
            Using cmd As New NpgsqlCommand("SELECT ean, popis, grp, x, y, z, hmot, errMess, pkg FROM volumetrie ORDER BY id", conn)
                Using r As NpgsqlDataReader = cmd.ExecuteReader()
                    While r.Read()
                        Dim cells As New List(Of String)
                        For i As Integer = 0 To r.FieldCount - 1
                            cells.Add(r.GetValue(i).ToString())
                        Next
                        list.Add(String.Join(";", cells))
                    End While
                End Using
            End Using
        End Using
        Return list
    End Function
End Module
