Imports System.IO

Public Class StartTests
    ''' <summary>
    ''' The licence file lies beside the program, and deleting it makes the next start a first
    ''' start.
    ''' </summary>
    Private ReadOnly licence As String = Windows.Forms.Application.StartupPath & "\licence.cry"

    <Fact>
    Public Sub FirstStart_MakesTrialLicence_AndAsksForThePorts()
        File.Delete(licence)
        SetPorts("", "")
        ' Both port settings are blank, so both port messages must appear and be answered during
        ' startup.
        Dim f As Form1 = StartMain(0, 0, "Prosím nastavte port volumetrie", "Prosím nastavte port váhy")
        Assert.Contains("Trial verze zbývá : 30", OnUI(f, Function() f.Text))
        Assert.True(File.Exists(licence))
        Assert.Empty(Messages())
        CloseAll()
    End Sub

    <Fact>
    Public Sub ExpiredTrial_ShowsLicenceDialog_RefusesWrongCodes_AndKonecEndsTheProgram()
        ' The install time is counted in seconds since 1970 UTC and set 31 days back, so the
        ' 30-day trial has run out when the licence is read.
        Dim installed As Double = (Date.UtcNow.AddDays(-31) - New Date(1970, 1, 1)).TotalSeconds
        Assert.True(New Simplecrypto().EncrytpLic("trial:" & installed.ToString()))
        Try
            Dim main As Form1 = Nothing
            ' The main window is started directly instead of through StartMain, so no settings are
            ' written and nothing waits for the main window or its send button.
            Dim ui As Threading.Thread = RunUI(Sub()
                                                   main = New Form1()
                                                   Application.Run(main)
                                               End Sub)
            Answer("trial verze již vypršela")
            Dim lic As Licence = WaitFor(Of Licence)()
            WaitUntil(Function() OnUI(lic, Function() lic.klic.Text) <> "")
            ' The codes are an empty one, an encoded one and text with non-ASCII letters. Each
            ' must be refused while the licence dialog stays open.
            For Each code As String In {"", "QUJDRA==", "není kód"}
                SetText(lic.kod, code)
                Click(lic.btn_send)
                Answer("Aktivační kód není platný")
                Assert.Contains(lic, OpenForms())
            Next
            Click(lic.Button4)
            ' Button4 in the licence dialog must end the whole program: Application.Run returns
            ' and the UI thread finishes within 15 seconds.
            Assert.True(ui.Join(15000))
            main.Dispose()
        Finally
            File.Delete(licence)
        End Try
    End Sub

    <Fact>
    Public Sub Konec_AsksAndYesEndsTheProgram()
        SetPorts(VolPort, ScalePort)
        Dim f As Form1 = StartMain(0, 0)
        Click(f.Button4)
        ' Answering No must leave the main window open; only Yes closes it.
        Answer("Opravdu ukončit aplikaci?", DialogResult.No)
        Assert.Contains(f, OpenForms())
        Click(f.Button4)
        Answer("Opravdu ukončit aplikaci?", DialogResult.Yes)
        WaitUntil(Function() Not OpenForms().Contains(f))
    End Sub
End Class
