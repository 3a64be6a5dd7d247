''' <summary>
''' A keypad dialog that collects four numbers (X, Y, Z and HM) and exposes them as read-only
''' properties. Entering or clicking a text box makes it the current target and clears it. Keypad
''' buttons append to that target, and other buttons delete the last character or move to the next
''' box. Confirming parses all four boxes into their backing fields and closes with OK, while
''' Button1 closes with Cancel.
''' </summary>
Public Class RucniVstup
    ''' <summary>
    ''' This stays Nothing until a box raises Enter or MouseClick, and every keypad, backspace and
    ''' next-box handler reads it.
    ''' </summary>
    Dim selectedTB As TextBox
    Dim aX As Double = 0
    Dim aY As Double = 0
    Dim aZ As Double = 0
    Dim ahm As Double = 0

    Public ReadOnly Property X As Double
        Get
            Return aX
        End Get
    End Property

    Public ReadOnly Property Y As Double
        Get
            Return aY
        End Get
    End Property

    Public ReadOnly Property Z As Double
        Get
            Return aZ
        End Get
    End Property

    Public ReadOnly Property HM As Double
        Get
            Return ahm
        End Get
    End Property
    Dim fields As TextBox()


    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' The next-box handler treats each box's Tag as its index here, so this order must match
        ' those Tags.
        fields = {X_, Y_, Z_, hm_}
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub RucniVstup_Load(sender As Object, e As EventArgs) Handles Me.Load
        X_.Focus()
    End Sub


    Private Sub X__Enter(sender As Object, e As EventArgs) Handles X_.Enter, Y_.Enter, Z_.Enter, hm_.Enter
        selectedTB = sender
        ' Clearing on every entry discards earlier text, so revisiting a box starts it from empty.
        sender.text = ""
    End Sub

    Private Sub on_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles X_.MouseClick, Y_.MouseClick, Z_.MouseClick, hm_.MouseClick
        selectedTB = sender
        sender.text = ""
    End Sub

    Private Sub Button11_Click_1(sender As Object, e As EventArgs) Handles Button11.Click
        ' The length check keeps Substring from failing on an empty box.
        If selectedTB.Text.Length > 0 Then selectedTB.Text = selectedTB.Text.Substring(0, selectedTB.Text.Length - 1)
    End Sub

    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click
        ' If the text is exactly "0", empty or non-numeric, aX keeps its previous value, which
        ' starts at 0.
        If X_.Text <> "0" Then
            ' The dot becomes a comma, so "1.5" is checked and converted as "1,5" under the
            ' current culture.
            If IsNumeric(X_.Text.Replace(".", ",")) Then
                Try
                    aX = X_.Text.Replace(".", ",")
                Catch ex As Exception
                    aX = 0
                End Try
            End If

        End If
        If Y_.Text <> "0" Then
            If IsNumeric(Y_.Text.Replace(".", ",")) Then
                Try
                    aY = Y_.Text.Replace(".", ",")
                Catch ex As Exception
                    aY = 0
                End Try
            End If

        End If
        If Z_.Text <> "0" Then
            If IsNumeric(Z_.Text.Replace(".", ",")) Then
                Try
                    aZ = Z_.Text.Replace(".", ",")
                Catch ex As Exception
                    aZ = 0
                End Try
            End If

        End If
        If hm_.Text <> "0" Then
            If IsNumeric(hm_.Text.Replace(".", ",")) Then
                Try
                    ahm = hm_.Text.Replace(".", ",")
                Catch ex As Exception
                    ahm = 0
                End Try
            End If

        End If
        ' Setting DialogResult closes the form when it is shown modally.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub num_Click(sender As Object, e As EventArgs) Handles numP.Click, num0.Click, num9.Click, num8.Click, num7.Click, num6.Click, num5.Click, num4.Click, num3.Click, num2.Click, num1.Click

        Dim button As Button = sender
        ' Each keypad button's Tag supplies the text that is appended.
        selectedTB.Text = selectedTB.Text & button.Tag
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' The last box wraps to the first. For example, from Tag 3 with four fields, focus returns
        ' to fields(0).
        If selectedTB.Tag = fields.Count - 1 Then
            selectedTB = fields(0)
        Else
            selectedTB = fields(selectedTB.Tag + 1)
        End If

        selectedTB.Focus()
    End Sub
End Class
