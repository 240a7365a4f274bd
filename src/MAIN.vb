Public Class MAIN

    Private Sub MAIN_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        'Nastavitve iz prejšnje verzije
        If My.Settings.Kiwi_Upgrade_Settings = True Then
            My.Settings.Upgrade()
            My.Settings.Kiwi_Upgrade_Settings = False
            My.Settings.Save()
        End If

        Preveri_Bazo()

        Naredi_Tabelo_Opazovanih_Procesov()
        Posodobi_Tabelo_Opazovanih_Procesov()
        Posodobi_Ikone_Opazovanih_Procesov()
        Preveri_Procese()

    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButton1.Click
        Vstavi.Napolni(False, 0, "", "", "", "", False, False)
        Vstavi.ShowDialog()
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButton2.Click
        DataRowView_Opazovani_Procesi = Currency_Opazovani_Procesi.Current
        With DataRowView_Opazovani_Procesi
            Vstavi.Napolni(True, .Item("proces_baza_id"), .Item("proces_ime"), .Item("proces_opis"), .Item("proces_full_path"), .Item("proces_stikala"), .Item("proces_restart"), .Item("proces_notify"))
        End With
        Vstavi.ShowDialog()
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButton4.Click
        DataRowView_Opazovani_Procesi = Currency_Opazovani_Procesi.Current
        Dim Ime As String = DataRowView_Opazovani_Procesi("proces_ime")
        If MsgBox("Stop monitoring " & Ime & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then Brisi_Proces(Ime)
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedTab Is TabPage2 Then ToolStripButton5_Click(sender, e)
    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButton5.Click

        'Tabela je vsakič nova, zato jo vsakič znova pripni
        Posodobi_Tabelo_Aktivnih_Procesov()
        DataGridView1.DataSource = Tabela_Aktivni_Procesi
        Currency_Aktivni_Procesi = DataGridView1.BindingContext(Tabela_Aktivni_Procesi)

        Dim Glave() As String = {"ID", "Name", "Description", "Memory (KB)", "Peak memory (KB)", "CPU seconds", "CPU milliseconds", "Minutes running", "Full path"}
        For i = 0 To Glave.Length - 1
            DataGridView1.Columns(i).HeaderText = Glave(i)
        Next
        DataGridView1.Columns("proces_cpu_time_milisekunde").Visible = False

    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButton6.Click
        DataRowView_Aktivni_Procesi = Currency_Aktivni_Procesi.Current
        With DataRowView_Aktivni_Procesi
            Vstavi.Napolni(False, 0, .Item("proces_ime"), .Item("proces_opis").ToString, .Item("proces_full_path").ToString, "", False, False)
        End With
        Vstavi.ShowDialog()
    End Sub

End Class
