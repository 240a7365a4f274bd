''' <summary>
''' Shows MAIN on an empty database, then again after rows are inserted directly. It checks the
''' status text, that the edit and remove buttons are enabled only with rows, the row order, and
''' each row's icon color.
''' </summary>
Public Class Seznam_Test
    Inherits Test_z_Bazo

    <Fact>
    Public Sub Zagon_ustvari_bazo_in_pokaze_opazovane_procese()
        MAIN.Show()
        Assert.True(File.Exists(Prog_Baza))
        Assert.False(Kiwi_Application_Restarter.My.Settings.Kiwi_Upgrade_Settings)
        Assert.Equal("Monitored applications: 0", MAIN.ToolStripStatusLabel1.Text)
        Assert.False(MAIN.ToolStripButton2.Enabled)
        Assert.False(MAIN.ToolStripButton4.Enabled)
        MAIN.Close()

        ' MAIN is closed first so that the next Show rereads the database.
        SQL("INSERT INTO kiwi_Procesi (proces_ime, proces_opis, proces_restart) VALUES ('" & Process.GetCurrentProcess().ProcessName & "', 'This test', 'True');" &
            "INSERT INTO kiwi_Procesi (proces_ime, proces_opis, proces_stikala) VALUES ('kiwi_nothing', 'Not running', '-b');" &
            "INSERT INTO kiwi_Dnevnik (dnevnik_naslov) VALUES ('second table');")
        MAIN.Show()
        Assert.Equal("Monitored applications: 2", MAIN.ToolStripStatusLabel1.Text)
        Assert.True(MAIN.ToolStripButton2.Enabled)
        Assert.True(MAIN.ToolStripButton4.Enabled)
        Assert.Equal("kiwi_nothing", MAIN.DataGridView3.Rows(0).Cells("proces_ime").Value)
        Assert.Equal(True, MAIN.DataGridView3.Rows(1).Cells("proces_restart").Value)
        ' The icon pixel is red for kiwi_nothing, which is not running, and green for the test's
        ' own process name.
        Assert.Equal(Color.FromArgb(208, 32, 32), Barva_Slike(0))
        Assert.Equal(Color.FromArgb(46, 158, 46), Barva_Slike(1))

        'Klik na glavo stolpca Parameters vrstic ne premeša: ikone in stanje sledijo vrsticam tabele
        GetType(DataGridView).GetMethod("OnColumnHeaderMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(
            MAIN.DataGridView3, {New DataGridViewCellMouseEventArgs(6, -1, 5, 5, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))})
        ' The tick rereads the table and icons, and afterwards the first row and its red icon must
        ' still match.
        MAIN.Timer1_Tick(Nothing, EventArgs.Empty)
        Assert.Equal("kiwi_nothing", MAIN.DataGridView3.Rows(0).Cells("proces_ime").Value)
        Assert.Equal(Color.FromArgb(208, 32, 32), Barva_Slike(0))
    End Sub

End Class
