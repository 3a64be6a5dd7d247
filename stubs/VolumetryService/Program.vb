' Stand-in for the remote volumetry web service, which can't be had here. It serves the contract
' that the program calls (src/VolumetryService/Reference.vb) over basicHttpBinding, from the
' product catalogue katalog.txt beside it, and records each measurement in zaznamy.txt beside it
' and on its console.
Imports System.IO
Imports System.ServiceModel
Imports WindowsApplication1.VolumetryService

<ServiceBehavior(InstanceContextMode:=InstanceContextMode.Single, ConcurrencyMode:=ConcurrencyMode.Single)>
Public Class Katalog
    Implements IWebService

    Private ReadOnly produkty As New Dictionary(Of String, String())
    Private ReadOnly zaznamy As String

    Public Sub New(ByVal soubor As String)
        For Each radek As String In File.ReadAllLines(soubor)
            If radek.Trim() = "" Or radek.StartsWith("#") Then Continue For
            Dim p() As String = radek.Split(";"c)
            produkty(p(0).Trim()) = p
        Next
        zaznamy = Path.Combine(Path.GetDirectoryName(soubor), "zaznamy.txt")
    End Sub

    Private Function Seznam(ByVal barCode As String, ByVal sloupec As Integer) As String()
        If Not produkty.ContainsKey(barCode) Then Return New String() {}
        Return produkty(barCode)(sloupec).Split(","c)
    End Function

    Public Function GetProductName(ByVal barCode As String) As String Implements IWebService.GetProductName
        If Not produkty.ContainsKey(barCode) Then Return ""
        Return produkty(barCode)(1)
    End Function

    Public Function GetHandleCodes(ByVal barCode As String) As String() Implements IWebService.GetHandleCodes
        Return Seznam(barCode, 2)
    End Function

    Public Function GetPackagingTypes(ByVal barCode As String) As String() Implements IWebService.GetPackagingTypes
        Return Seznam(barCode, 3)
    End Function

    Public Function UpdateValues(ByVal length As Decimal, ByVal width As Decimal, ByVal depth As Decimal, ByVal weight As Decimal, ByVal barCode As String, ByVal handleCode As String, ByVal packageType As String) As ResultInfo Implements IWebService.UpdateValues
        If Not produkty.ContainsKey(barCode) Then
            Return New ResultInfo With {.Result = False, .ErrorMessage = "Neznámý kód zboží: " & barCode}
        End If
        Dim radek As String = String.Join(";", Now.ToString("s"), barCode, length, width, depth, weight, handleCode, packageType)
        File.AppendAllText(zaznamy, radek & Environment.NewLine)
        Console.WriteLine("UpdateValues " & radek)
        Return New ResultInfo With {.Result = True, .ErrorMessage = ""}
    End Function

    Public Function GetProductNameAsync(ByVal barCode As String) As Task(Of String) Implements IWebService.GetProductNameAsync
        Return Task.FromResult(GetProductName(barCode))
    End Function

    Public Function GetHandleCodesAsync(ByVal barCode As String) As Task(Of String()) Implements IWebService.GetHandleCodesAsync
        Return Task.FromResult(GetHandleCodes(barCode))
    End Function

    Public Function GetPackagingTypesAsync(ByVal barCode As String) As Task(Of String()) Implements IWebService.GetPackagingTypesAsync
        Return Task.FromResult(GetPackagingTypes(barCode))
    End Function

    Public Function UpdateValuesAsync(ByVal length As Decimal, ByVal width As Decimal, ByVal depth As Decimal, ByVal weight As Decimal, ByVal barCode As String, ByVal handleCode As String, ByVal packageType As String) As Task(Of ResultInfo) Implements IWebService.UpdateValuesAsync
        Return Task.FromResult(UpdateValues(length, width, depth, weight, barCode, handleCode, packageType))
    End Function
End Class

Module Program
    Sub Main(ByVal args As String())
        Dim adresa As String = If(args.Length > 0, args(0), "http://localhost:40100/VolumetryService/")
        Dim katalog As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "katalog.txt")
        Dim host As New ServiceHost(New Katalog(katalog), New Uri(adresa))
        host.AddServiceEndpoint(GetType(IWebService), New BasicHttpBinding(), "")
        host.Open()
        Console.WriteLine("VolumetryService: " & adresa)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module
