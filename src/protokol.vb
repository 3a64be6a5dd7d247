' Fills the list view with every row of the volumetrie table, newest first, using the imported
' connection string; the button closes the form as cancelled.
Imports WindowsApplication1.database

Public Class protokol

    Private Sub protokol_Load(sender As Object, e As EventArgs) Handles Me.Load
        LoadData()
    End Sub


    Private Sub LoadData()
        ucList.Items.Clear()
        ' Paired with EndUpdate at the end so the list redraws once; EndUpdate still runs after an
        ' error because both catches swallow it.
        ucList.BeginUpdate()
        Dim conn As New SqlServerCe.SqlCeConnection(ConnString)
        Dim sqlCmd As String = "SELECT id, datum, ean, popis, grp, x, y, z, hmot, errMess FROM volumetrie ORDER by datum DESC"
        Dim command As New SqlServerCe.SqlCeCommand(sqlCmd, conn)
        Try
            conn.Open()
            Dim reader As SqlServerCe.SqlCeDataReader
            Try
                reader = command.ExecuteReader()

                While reader.Read()
                    ' Nine slots (0–8), one per column; ean and popis share slot 2, joined by a
                    ' space.
                    Dim strChar(8) As String
                    strChar(0) = reader.GetValue(0).ToString
                    strChar(1) = reader.GetDateTime(1).ToString
                    strChar(2) = reader.GetValue(2).ToString & " " & reader.GetValue(3).ToString
                    strChar(3) = reader.GetValue(4).ToString
                    strChar(4) = reader.GetValue(5).ToString
                    strChar(5) = reader.GetValue(6).ToString
                    strChar(6) = reader.GetValue(7).ToString
                    strChar(7) = reader.GetValue(8).ToString
                    strChar(8) = reader.GetValue(9).ToString

                    ucList.Items.Add(New ListViewItem(strChar))
                End While
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Chyba")
            End Try
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Chyba")
        Finally
            ' Runs whether or not Open failed.
            conn.Close()
            conn.Dispose()
        End Try
        ucList.EndUpdate()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' Closes a modally shown form and returns Cancel to the caller.
        DialogResult = DialogResult.Cancel
    End Sub
End Class
