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

End Class
