Public Class Vstavi

    'Dodajanje ali urejanje, in pri urejanju vrstica v bazi
    Public Uredi As Boolean
    Public Baza_ID As Integer
    Public Staro_Ime As String

    ''' <summary>
    ''' Fills the dialog before Vstavi.ShowDialog(): to add an application (Uredi False) or to edit
    ''' the stored one with this Baza_ID and name.
    ''' </summary>
    Public Sub Napolni(ByVal Uredi_Proces As Boolean, ByVal ID As Integer, ByVal Ime As String, ByVal Opis As String, ByVal Pot As String, ByVal Stikala As String, ByVal Restart As Boolean, ByVal Notify As Boolean)

        Uredi = Uredi_Proces
        Baza_ID = ID
        Staro_Ime = Ime

        TextBox1.Text = Ime
        PictureBox1.Image = Posodobi_Ikono_Zarnice_Input_Proces(Ime)
        TextBox2.Text = Opis
        TextBox3.Text = Pot
        TextBox4.Text = Stikala
        CheckBox1.Checked = Restart
        CheckBox2.Checked = Notify

    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox1.TextChanged

        'Ali proces s tem imenom teče, in predlog opisa
        PictureBox1.Image = Posodobi_Ikono_Zarnice_Input_Proces(TextBox1.Text)
        If Uredi = False Then TextBox2.Text = Dobi_Proces_Opis(TextBox1.Text)

    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click

        If TextBox1.Text = "" Then
            MsgBox("Enter the name of the application!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        'proces_ime je primarni ključ tabele
        If (Uredi = False OrElse TextBox1.Text <> Staro_Ime) AndAlso Tabela_Opazovani_Procesi.Rows.Contains(TextBox1.Text) Then
            MsgBox("This application is already monitored!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Vstavi_ali_Uredi_Proces_v_Bazo(Uredi, Baza_ID, TextBox1.Text, Staro_Ime, TextBox2.Text, TextBox3.Text, TextBox4.Text)
        Close()

    End Sub

End Class
