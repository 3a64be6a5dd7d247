''' <summary>
''' The nastaveni dialog is opened twice on its own UI thread, each time once its port list has
''' filled. The first pass picks the test ports, index 1 for sensor and protocol and the checkbox,
''' then opens and closes the Licence dialog through Button3. It saves with btn_send, which returns
''' OK and stores "1", "1" and "A". The second pass shows the saved indexes as "Laser" and "APOST".
''' After a change, Button4 returns Cancel and Cidlo stays "1".
''' </summary>
Public Class SettingsTests

    <Fact>
    Public Sub Nastaveni_ListsPorts_UlozitSavesAll_KonecKeepsThem_AktivaceOpensLicence()
        SetPorts("", "")
        Dim result As DialogResult
        Dim ui As Threading.Thread = RunUI(Sub() result = New nastaveni().ShowDialog())
        Dim dlg As nastaveni = WaitFor(Of nastaveni)(Function(d) d.ComVolu.Items.Count > 0)
        Assert.Contains(VolPort, OnUI(dlg, Function() dlg.ComVolu.Items.Cast(Of String).ToArray()))
        dlg.Invoke(Sub()
                       dlg.ComVolu.SelectedItem = VolPort
                       dlg.ComVaha.SelectedItem = ScalePort
                       dlg.cidlo.SelectedIndex = 1
                       dlg.ProtoC.SelectedIndex = 1
                       dlg.CheckBox1.Checked = True
                   End Sub)
        Click(dlg.Button3)
        Dim lic As Licence = WaitFor(Of Licence)()
        Click(lic.Button4)
        WaitUntil(Function() Not OpenForms().Contains(lic))
        Click(dlg.btn_send)
        Assert.True(ui.Join(10000))
        Assert.Equal(DialogResult.OK, result)
        Assert.Equal({VolPort, ScalePort, "1", "1", "A"}, {"ComVolu", "ComVaha", "Cidlo", "Proto", "PoUstaleni"}.Select(AddressOf Konfigurace.getKonf))

        ui = RunUI(Sub() result = New nastaveni().ShowDialog())
        dlg = WaitFor(Of nastaveni)(Function(d) d.ComVolu.Items.Count > 0)
        Assert.Equal({VolPort, ScalePort, "Laser", "APOST"}, OnUI(dlg, Function() {dlg.ComVolu.Text, dlg.ComVaha.Text, dlg.cidlo.Text, dlg.ProtoC.Text}))
        dlg.Invoke(Sub() dlg.cidlo.SelectedIndex = 0)
        Click(dlg.Button4)
        Assert.True(ui.Join(10000))
        Assert.Equal(DialogResult.Cancel, result)
        Assert.Equal("1", Konfigurace.getKonf("Cidlo"))
    End Sub
End Class
