''' <summary>
''' Aktivace licence: licenční klíč tohoto počítače pro dodavatele a aktivační kód od něj.
''' </summary>
Public Class Licence

    Private Sub Licence_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        klic.Text = New Simplecrypto().GetLicenceKey()
    End Sub

    Private Sub btn_send_Click(sender As Object, e As EventArgs) Handles btn_send.Click
        Dim lic As New Simplecrypto
        Dim plna As String = "full:" & Konfigurace.FyMacAddr
        Dim platny As Boolean = False
        Try
            ' A code is valid only if it decrypts to the same "full:" plus this machine's address
            ' that Konfigurace's New accepts. A code that fails to decrypt counts as invalid.
            platny = lic.Decrypt(kod.Text.Trim) = plna
        Catch ex As Exception
        End Try
        ' With AndAlso, the licence is stored only for a valid code, and a failed store shows the
        ' same error message.
        If platny AndAlso lic.EncrytpLic(plna) Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            MsgBox("Aktivační kód není platný.", MsgBoxStyle.Critical, "Licence")
        End If
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
