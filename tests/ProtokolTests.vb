Imports Npgsql

Public Class ProtokolTests

    ''' <summary>Deletes the rows this test writes, also those a stopped run left.</summary>
    Private Sub DeleteTestRows()
        Using conn As New NpgsqlConnection(database.ConnString)
            conn.Open()
            Using cmd As New NpgsqlCommand("DELETE FROM volumetrie WHERE datum >= @d", conn)
                cmd.Parameters.AddWithValue("@d", New Date(2030, 1, 1))
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Protokol_ListsRowsNewestFirst_AndKonecClosesIt()
        ' Cleaning first means the two rows inserted below are the only ones dated 2030 or later.
        DeleteTestRows()
        Using conn As New NpgsqlConnection(database.ConnString)
            conn.Open()
            ' The two rows are a day apart and their EAN is built from the day, "E2" and "E3", so
            ' the order of the list can be read from its text.
            For Each d As Date In {New Date(2030, 1, 2, 8, 0, 0), New Date(2030, 1, 3, 9, 30, 0)}
                Using cmd As New NpgsqlCommand("INSERT INTO volumetrie (datum, hmot, x, y, z, ean, popis, grp, errMess, pkg) VALUES (@d, 1.5, 10, 20, 30, @ean, 'Lampa', 'A1', 'chyba', 'KRT')", conn)
                    cmd.Parameters.AddWithValue("@d", d)
                    cmd.Parameters.AddWithValue("@ean", "E" & d.Day)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
        Dim result As DialogResult
        ' The dialog runs modal on its own UI thread, as the program shows it, and result receives
        ' what ShowDialog returns.
        Dim ui As Threading.Thread = RunUI(Sub() result = New protokol().ShowDialog())
        Dim p As protokol = WaitFor(Of protokol)()
        Dim first As String() = OnUI(p, Function() p.ucList.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text).ToArray())
        Dim second As String = OnUI(p, Function() p.ucList.Items(1).SubItems(2).Text)
        ' The first subitem is skipped. The newer row's second column joins EAN and popis with a
        ' space, and the weight 1.5 is expected as "1,5".
        Assert.Equal({New Date(2030, 1, 3, 9, 30, 0).ToString(), "E3 Lampa", "A1", "10", "20", "30", "1,5", "chyba"}, first.Skip(1))
        Assert.Equal("E2 Lampa", second)
        ' Button4 must close the dialog: Join succeeds only when ShowDialog returns and the UI
        ' thread ends within ten seconds.
        Click(p.Button4)
        Assert.True(ui.Join(10000))
        DeleteTestRows()
    End Sub
End Class
