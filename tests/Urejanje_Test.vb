''' <summary>
''' Adds, edits and removes watched applications through the toolbar, answering each modal Vstavi
''' dialog or question through Odgovori. It also checks that Vstavi refuses an empty name and a name
''' already in the table.
''' </summary>
Public Class Urejanje_Test
    Inherits Test_z_Bazo

    ''' <summary>
    ''' Returns an answer that fills the dialog's name, description and restart fields and presses
    ''' its confirm button.
    ''' </summary>
    Private Function Vpisi(ByVal Ime As String, ByVal Opis As String, ByVal Restart As Boolean) As Action(Of Form)
        Return Sub(f)
                   Vstavi.TextBox1.Text = Ime
                   Vstavi.TextBox2.Text = Opis
                   Vstavi.CheckBox1.Checked = Restart
                   Vstavi.Button1.PerformClick()
               End Sub
    End Function

    ''' <summary>
    ''' Find looks up by proces_ime, the table's primary key, and returns Nothing when the name is
    ''' absent.
    ''' </summary>
    Private Function Vrstica(ByVal Ime As String) As DataRow
        Return Tabela_Opazovani_Procesi.Rows.Find(Ime)
    End Function

    <Fact>
    Public Sub Dodaj_uredi_in_odstrani()
        MAIN.Show()
        Dim Tece As String = Process.GetCurrentProcess().ProcessName
        Odgovori(Vpisi(Tece, "Running", True), AddressOf MAIN.ToolStripButton1.PerformClick)
        Odgovori(Vpisi("kiwi_nothing", "Stopped", False), AddressOf MAIN.ToolStripButton1.PerformClick)
        Assert.Equal("Monitored applications: 2", MAIN.ToolStripStatusLabel1.Text)
        Assert.True(Vrstica(Tece)("proces_restart"))
        Assert.False(Vrstica("kiwi_nothing")("proces_restart"))
        Assert.True(MAIN.ToolStripButton4.Enabled)

        ' Selecting the row through the currency manager makes ToolStripButton2 open Vstavi in
        ' edit mode for it.
        Currency_Opazovani_Procesi.Position = Tabela_Opazovani_Procesi.Rows.IndexOf(Vrstica("kiwi_nothing"))
        Odgovori(Sub(f)
                     ' In edit mode the stored description stays in the dialog, while in add mode
                     ' typing a name replaces it.
                     Assert.Equal("Stopped", Vstavi.TextBox2.Text)
                     Vstavi.TextBox1.Text = "kiwi_renamed"
                     Vstavi.CheckBox2.Checked = True
                     Vstavi.Button1.PerformClick()
                 End Sub, AddressOf MAIN.ToolStripButton2.PerformClick)
        ' Renaming edits the existing row, so the old name disappears rather than staying beside
        ' the new one.
        Assert.Null(Vrstica("kiwi_nothing"))
        Assert.Equal("Stopped", Vrstica("kiwi_renamed")("proces_opis"))
        Assert.True(Vrstica("kiwi_renamed")("proces_notify"))

        Currency_Opazovani_Procesi.Position = Tabela_Opazovani_Procesi.Rows.IndexOf(Vrstica(Tece))
        ' Answering No leaves both rows in place.
        Odgovori(Sub(f) f.DialogResult = DialogResult.No, AddressOf MAIN.ToolStripButton4.PerformClick)
        Assert.Equal(2, Tabela_Opazovani_Procesi.Rows.Count)
        Odgovori(Sub(f) f.DialogResult = DialogResult.Yes, AddressOf MAIN.ToolStripButton4.PerformClick)
        Assert.Null(Vrstica(Tece))
        Assert.Equal("Monitored applications: 1", MAIN.ToolStripStatusLabel1.Text)
        ' Only the renamed, non-running row is left, so its icon is red.
        Assert.Equal(Color.FromArgb(208, 32, 32), Barva_Slike(0))
    End Sub

    <Fact>
    Public Sub Prazno_ali_podvojeno_ime_je_zavrnjeno()
        MAIN.Show()
        Odgovori(Vpisi("kiwi_one", "", False), AddressOf MAIN.ToolStripButton1.PerformClick)
        Odgovori(Vpisi("kiwi_two", "", False), AddressOf MAIN.ToolStripButton1.PerformClick)

        ' Each refused name shows a warning box, which is closed, and Vstavi stays open.
        For Each Ime In {"", "kiwi_one"}
            Vstavi.Napolni(False, 0, Ime, "", "", "", False, False)
            Vstavi.Show()
            Odgovori(Sub(f) f.Close(), AddressOf Vstavi.Button1.PerformClick)
            Assert.True(Vstavi.Visible)
            Vstavi.Close()
        Next
        Assert.Equal(2, Tabela_Opazovani_Procesi.Rows.Count)

        'Urejanje: lastno staro ime je dovoljeno, ime druge vrstice ne
        Vstavi.Napolni(True, Vrstica("kiwi_two")("proces_baza_id"), "kiwi_two", "", "", "", False, False)
        Vstavi.Show()
        ' Another row's name is refused while editing.
        Vstavi.TextBox1.Text = "kiwi_one"
        Odgovori(Sub(f) f.Close(), AddressOf Vstavi.Button1.PerformClick)
        ' The row's own old name passes the duplicate check because it equals Staro_Ime, so the
        ' save goes through.
        Vstavi.TextBox1.Text = "kiwi_two"
        Vstavi.TextBox2.Text = "Kept"
        Vstavi.Button1.PerformClick()
        Assert.Equal("Kept", Vrstica("kiwi_two")("proces_opis"))
        Assert.Equal(2, Tabela_Opazovani_Procesi.Rows.Count)
    End Sub

End Class
