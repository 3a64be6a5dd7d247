''' <summary>
''' Informační okno.
''' </summary>
Public Class cekej

    Private Sub cekej_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
