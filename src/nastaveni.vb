''' <summary>
''' Settings dialog that loads stored serial ports, sensor type, protocol and the stabilization flag
''' from Konfigurace into its controls, and writes them back on confirmation. Load lists the
''' machine's serial port names in both port boxes and selects the stored ones. Saving closes the
''' dialog with OK only when every setKonf call returns true, and cancelling sets Cancel.
''' </summary>
Public Class nastaveni
    Private Sub nastaveni_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim scaleIndex As Integer = 0
        Dim volIndex As Integer = 0
        Dim scalePort As String
        Dim volPort As String
        Dim pocitadlo As Integer = 0
        scalePort = Konfigurace.getKonf("ComVaha")
        volPort = Konfigurace.getKonf("ComVolu")
        Dim typ As String = Konfigurace.getKonf("Cidlo")
        Dim proto As String = Konfigurace.getKonf("Proto")
        For Each sp As String In My.Computer.Ports.SerialPortNames
            ComVaha.Items.Add(sp)
            ComVolu.Items.Add(sp)
            ' A stored port missing from the current names leaves its index at 0, so with ports
            ' COM1 and COM3 a stored COM5 selects COM1.
            If sp = scalePort Then
                scaleIndex = pocitadlo
            End If
            If sp = volPort Then
                volIndex = pocitadlo
            End If
            pocitadlo += 1
        Next
        ' With no ports present, SelectedIndex is left alone, since setting index 0 on an empty
        ' list throws.
        If pocitadlo > 0 Then
            ComVaha.SelectedIndex = scaleIndex
            ComVolu.SelectedIndex = volIndex
        End If

        ' The stored value is the list position saved by btn_send, and a non-numeric value falls
        ' back to the first entry.
        If IsNumeric(typ) Then
            cidlo.SelectedIndex = typ
        Else
            cidlo.SelectedIndex = 0
        End If
        If IsNumeric(proto) Then
            ProtoC.SelectedIndex = proto
        Else
            ProtoC.SelectedIndex = 0
        End If
        CheckBox1.Checked = False
        If Konfigurace.getKonf("PoUstaleni") = "A" Then
            CheckBox1.Checked = True
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
    Private Sub btn_send_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_send.Click
        ' And, unlike AndAlso, runs every setKonf even after one fails. Ports are saved as text,
        ' sensor and protocol as indexes, and the checkbox as "A" or "N".
        If Konfigurace.setKonf("ComVaha", ComVaha.Text) And Konfigurace.setKonf("ComVolu", ComVolu.Text) And Konfigurace.setKonf("Cidlo", cidlo.SelectedIndex) And Konfigurace.setKonf("Proto", ProtoC.SelectedIndex) And Konfigurace.setKonf("PoUstaleni", IIf(CheckBox1.Checked, "A", "N")) Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim hlaseni As New Licence
        hlaseni.ShowDialog()
    End Sub
End Class
