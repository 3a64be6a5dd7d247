Imports System.Net.NetworkInformation

''' <summary>
''' Nastavení programu a stav licence.
''' </summary>
Public Class Konfigurace

    ''' <summary>
    ''' AppName and Sekce are the application and section names under which getKonf and setKonf keep
    ''' their values.
    ''' </summary>
    Private Const AppName As String = "Volumetrie"
    Private Const Sekce As String = "Nastaveni"

    ''' <summary>
    ''' These shared fields hold the licence state. Each New overwrites them, and until one is made
    ''' isTrial stays True and TrialDays 0.
    ''' </summary>
    Public Shared isTrial As Boolean = True
    Public Shared TrialDays As Integer = 0
    Public Shared TrialPeriod As Integer = 30
    Public Shared MacAddr As String = ""

    ''' <summary>
    ''' Načte licenci; první start vytvoří trial licenci.
    ''' </summary>
    Public Sub New()
        Dim lic As New Simplecrypto
        lic.GetLicence()
        MacAddr = ""
        ' TrialDays counts the days already used. It starts at TrialPeriod, and only a trial
        ' licence whose value is numeric replaces it.
        TrialDays = TrialPeriod
        If lic.LicType = "full" Then MacAddr = lic.LicValue
        ' Jen plná licence pro tento počítač není trial. Jiná nebo nečitelná licence je vypršelá trial.
        isTrial = Not (MacAddr <> "" And MacAddr = FyMacAddr)
        If lic.LicType = "trial" And IsNumeric(lic.LicValue) Then
            ' LicValue is taken as seconds since the Unix epoch in UTC. Int floors the result, so
            ' a start 45.7 days ago gives 45, and a start in the future gives a negative count.
            Dim start As Date = New Date(1970, 1, 1, 0, 0, 0).AddSeconds(CDbl(lic.LicValue))
            TrialDays = Int((Date.UtcNow - start).TotalDays)
        End If
    End Sub

    ''' <summary>
    ''' Fyzická MAC adresa tohoto počítače, bez síťové karty jeho název.
    ''' </summary>
    Public Shared ReadOnly Property FyMacAddr As String
        Get
            For Each nic As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
                Dim mac As String = nic.GetPhysicalAddress().ToString()
                ' This takes the first non-loopback interface, in the order
                ' GetAllNetworkInterfaces lists them, whose address isn't empty or all zeros. The
                ' address is hex digits without separators.
                If nic.NetworkInterfaceType <> NetworkInterfaceType.Loopback And mac.Trim("0"c) <> "" Then Return mac
            Next
            Return Environment.MachineName
        End Get
    End Property

    Public Shared Function GetRandomString() As String
        Const znaky As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ1234567890"
        Dim rnd As New Random()
        Dim s As String = ""
        For i As Integer = 1 To 8
            s &= znaky(rnd.Next(znaky.Length))
        Next
        Return s
    End Function

    Public Shared Function getKonf(ByVal name As String) As String
        ' A name that was never saved gives the empty string.
        Return GetSetting(AppName, Sekce, name, "")
    End Function

    Public Shared Function setKonf(ByVal name As String, ByVal value As String) As Boolean
        Try
            ' Any failure to save is reported only as False; the exception itself is dropped.
            SaveSetting(AppName, Sekce, name, value)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
