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

End Class
