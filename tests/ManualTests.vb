''' <summary>
''' These tests drive the manual-entry keypad that the main window's Button2 opens, and Type presses
''' each character by finding the button whose Tag and Text both equal it. In the first test, 3049
''' followed by Button11 must end as 304, which shows that Button11 drops the last digit. Button2
''' moves on to the next of the four values, and Button14 sends them. With no service started, the
''' new row holds the EAN and values at fields 0 and 3 to 6 and error text at field 7, and the EAN
''' box is cleared. Button1 closes the keypad without a row, and zero sizes bring up the goods
''' message and add no row.
''' </summary>
Public Class ManualTests

    Private Function OpenKeypad(ByVal f As Form1) As RucniVstup
        Click(f.Button2)
        Return WaitFor(Of RucniVstup)()
    End Function

    Private Sub Type(ByVal r As RucniVstup, ByVal keys As String)
        For Each k As Char In keys
            Dim b As Button = OnUI(r, Function() r.Controls.OfType(Of Button)().First(Function(x) CStr(x.Tag) = k And x.Text = k))
            Click(b)
        Next
    End Sub

    <Fact>
    Public Sub RucniVstup_KeypadValues_OdeslatLogsRowWithServiceError()
        SetPorts(VolPort, ScalePort)
        Dim before As Integer = Rows().Count
        Dim f As Form1 = StartMain(0, 0)
        SetText(f.EAN, "8594001234567")
        Dim r As RucniVstup = OpenKeypad(f)
        Type(r, "3049")
        Click(r.Button11)
        Click(r.Button2)
        Type(r, "204")
        Click(r.Button2)
        Type(r, "154")
        Click(r.Button2)
        Type(r, "1,25")
        Click(r.Button14)
        WaitUntil(Function() Rows().Count = before + 1)
        Dim row As String() = Rows().Last().Split(";"c)
        Assert.Equal({"8594001234567", "304", "204", "154", "1,25"}, {row(0), row(3), row(4), row(5), row(6)})
        Assert.NotEqual("", row(7))
        Assert.Equal("", OnUI(f, Function() f.EAN.Text))
        CloseAll()
    End Sub

    <Fact>
    Public Sub RucniVstup_ZrusitSendsNothing_AndZeroSizesAskForGoods()
        SetPorts(VolPort, ScalePort)
        Dim before As Integer = Rows().Count
        Dim f As Form1 = StartMain(0, 0)
        Dim r As RucniVstup = OpenKeypad(f)
        Type(r, "12")
        Click(r.Button1)
        WaitUntil(Function() Not OpenForms().Contains(r))
        r = OpenKeypad(f)
        Click(r.Button2)
        Click(r.Button2)
        Click(r.Button2)
        Type(r, "2")
        Click(r.Button14)
        Answer("Vložte prosím zboží.")
        Assert.Equal(before, Rows().Count)
        CloseAll()
    End Sub
End Class
