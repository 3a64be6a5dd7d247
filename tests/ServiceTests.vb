''' <summary>
''' Three tests drive the main window, Form1, against a separately started web service process, each
''' in the same order: start the service, set the two ports, open the window, then enter bar codes
''' and act on the window and its dialogs. Each test stops the service in its Finally block, so an
''' assertion that fails still leaves no service process behind. The expected names, groups and
''' packaging come from the service's catalogue.
''' </summary>
Public Class ServiceTests

    ''' <summary>Every button of a long list lies within the list's width and within the height it
    ''' scrolls through. The test doesn't scroll: under Mono a scroll waits for an X event that
    ''' another window's thread may have taken.</summary>
    Private Sub ChooseReachable(Of T As Form)(ByVal text As String)
        Dim dlg As T = WaitFor(Of T)()
        ' The list is found as the parent panel of the button with the given text, so every button
        ' checked sits beside the one that is chosen.
        Dim list As Panel = OnUI(dlg, Function() CType(ButtonNamed(dlg, text).Parent, Panel))
        For Each b As Button In OnUI(list, Function() list.Controls.Cast(Of Button)().ToArray())
            Assert.True(OnUI(list, Function() b.Left >= 0 AndAlso b.Right <= list.ClientSize.Width AndAlso b.Bottom <= list.DisplayRectangle.Bottom), b.Text)
        Next
        Choose(Of T)(text)
    End Sub

    <Fact>
    Public Sub Hledat_ShowsNameAndOffersGroupsAndPackaging()
        Dim service As Process = StartService()
        Try
            SetPorts(VolPort, ScalePort)
            Dim f As Form1 = StartMain(0, 0)
            LookUp(f, "8594001234567", "B2", "PAL")
            WaitUntil(Function() OnUI(f, Function() f.btn_send.Enabled))
            Assert.Equal({"Rychlovarná konvice 1,7 l", "B2", "PAL"}, OnUI(f, Function() {f.polname.Text, f.polskup.Text, f.polpack.Text}))
            LookUp(f, "8590000000015")
            ChooseReachable(Of Skupiny)("S40")
            ChooseReachable(Of Baleni)("B40")
            ' The packaging dialog is the last one answered, so its value reaching the window
            ' shows the lookup has finished before the group is checked.
            WaitUntil(Function() OnUI(f, Function() f.polpack.Text = "B40"))
            Assert.Equal("S40", OnUI(f, Function() f.polskup.Text))
            CloseAll()
        Finally
            StopStub(service)
        End Try
    End Sub

    <Fact>
    Public Sub Odeslat_SendsTheWindowsReadings_AndLogsTheRow()
        Dim service As Process = StartService()
        Try
            SetPorts(VolPort, ScalePort)
            ' Both counts are taken before sending, so the new service record is read at index
            ' recordCount and the new log row is found whatever earlier runs left behind.
            Dim recordCount As Integer = ServiceRecords().Length
            Dim rowCount As Integer = Rows().Count
            Dim f As Form1 = StartMain(0, 0)
            LookUp(f, "4006381333931", "A1", "OBL")
            WaitUntil(Function() OnUI(f, Function() f.btn_send.Enabled))
            SetText(f.X_, "304")
            ' The decimal point is typed on purpose: the expected rows give 204,5, while the
            ' weight is typed with a comma and stays 0,125.
            SetText(f.Y_, "204.5")
            SetText(f.Z_, "2")
            SetText(f.hm_, "0,125")
            Click(f.btn_send)
            WaitUntil(Function() Rows().Count = rowCount + 1)
            Assert.EndsWith(";4006381333931;304;204,5;2;0,125;A1;OBL", ServiceRecords()(recordCount))
            ' In the logged row, the product name follows the bar code, and an empty field lies
            ' between the weight and the packaging.
            Assert.Equal("4006381333931;Zvýrazňovač žlutý;A1;304;204,5;2;0,125;;OBL", Rows().Last())
            ' After sending, the bar code, name and group are cleared, but the packaging stays
            ' OBL.
            Assert.Equal({"", "", "", "OBL"}, OnUI(f, Function() {f.EAN.Text, f.polname.Text, f.polskup.Text, f.polpack.Text}))
            Assert.False(OnUI(f, Function() f.btn_send.Enabled))
            CloseAll()
        Finally
            StopStub(service)
        End Try
    End Sub

    <Fact>
    Public Sub LookupAndSend_Errors()
        Dim service As Process = StartService()
        Try
        SetPorts(VolPort, ScalePort)
        Dim f As Form1 = StartMain(0, 0)
        LookUp(f, "012345678905", "Konec", "Konec")
        ' A 12-digit code is expected back with a leading zero, as 13 digits. Answering Konec in
        ' both dialogs leaves the group and packaging empty, so sending stays off.
        Assert.Equal({"0012345678905", "Stolní lampa LED", "", ""}, OnUI(f, Function() {f.EAN.Text, f.polname.Text, f.polskup.Text, f.polpack.Text}))
        Assert.False(OnUI(f, Function() f.btn_send.Enabled))

        LookUp(f, "12")
        Answer("Vložte prosím EAN")
        ' Clearing the name first means the check below can't pass on the name left by the earlier
        ' lookup.
        SetText(f.polname, "")
        LookUp(f, "8590000000000")
        WaitUntil(Function() OnUI(f, Function() f.EAN.Focused))
        Assert.Empty(Messages())
        Assert.Equal("", OnUI(f, Function() f.polname.Text))

        ' With the service stopped, the next lookup is expected to give the server error message.
        StopStub(service)
        LookUp(f, "8594001234567")
        Answer("Chybná nebo žádná odpověď serveru")

        ' No product is loaded at this point, so the send button is switched on directly to reach
        ' the check of X.
        f.Invoke(Sub() f.btn_send.Enabled = True)
        SetText(f.X_, "abc")
        Click(f.btn_send)
        Answer("Hodnota X není číslo")
        CloseAll()
        Finally
            StopStub(service)
        End Try
    End Sub
End Class
