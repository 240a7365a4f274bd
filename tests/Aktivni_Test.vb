''' <summary>
''' Starts a renamed sleep process, refreshes the running-process tab and selects its row. It then
''' adds that row to the watched list through Vstavi and checks the stored path and the status
''' count.
''' </summary>
Public Class Aktivni_Test
    Inherits Test_z_Bazo

    <Fact>
    Public Sub Tekoci_proces_se_pokaze_in_doda_med_opazovane()
        MAIN.Show()
        MAIN.TabControl1.SelectedTab = MAIN.TabPage2
        Dim Proces = Zazeni_Spanca()
        MAIN.ToolStripButton5.PerformClick()

        Dim Vrstica = MAIN.DataGridView1.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells("proces_comp_id").Value = Proces.Id)
        Assert.Equal("kiwi_spanec", Vrstica.Cells("proces_ime").Value)
        ' ToolStripButton6 reads this position as the current row.
        Currency_Aktivni_Procesi.Position = Vrstica.Index
        Odgovori(Sub(f) Vstavi.Button1.PerformClick(), AddressOf MAIN.ToolStripButton6.PerformClick)

        Assert.Equal(Spanec, Tabela_Opazovani_Procesi.Rows.Find("kiwi_spanec")("proces_full_path"))
        Assert.Equal("Monitored applications: 1", MAIN.ToolStripStatusLabel1.Text)
    End Sub

End Class
