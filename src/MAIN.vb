''' <summary>
''' Runs the monitor window that watches the stored applications and restarts the ones that have
''' stopped. On load it copies settings over once, checks the database and builds the
''' watched-process table, then applies the stored refresh interval and autostart flag and starts
''' Timer1. Each tick refreshes the stored paths, rereads the table without losing the selected row,
''' and starts again every row marked for restart that is not running. It logs each success or
''' failure and shows a balloon only while Balon_Zaprt is set. Toolbar buttons open the shared
''' Vstavi dialog through Napolni, either empty, filled from the selected watched row, or filled
''' from the running-process list.
''' </summary>
Public Class MAIN

    Private Sub MAIN_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        'Nastavitve iz prejšnje verzije
        If My.Settings.Kiwi_Upgrade_Settings = True Then
            My.Settings.Upgrade()
            ' Clearing and saving the flag stops Upgrade from running on later starts, where it
            ' would overwrite newer values with the copied ones.
            My.Settings.Kiwi_Upgrade_Settings = False
            My.Settings.Save()
        End If

        ' The database is checked before the watched-process table is built from it; the tests see
        ' the database file exist right after the first Show.
        Preveri_Bazo()

        Naredi_Tabelo_Opazovanih_Procesov()
        Posodobi_Tabelo_Opazovanih_Procesov()
        Posodobi_Ikone_Opazovanih_Procesov()
        Preveri_Procese()

        'Nastavitve in opazovanje
        NumericUpDown1.Value = My.Settings.Refresh_Timer
        'Šele zdaj: Minimum v InitializeComponent že sproži ValueChanged in bi prepisal nastavitev
        AddHandler NumericUpDown1.ValueChanged, AddressOf NumericUpDown1_ValueChanged
        ' Assigning Checked raises CheckedChanged when the value changes, which rewrites the Run
        ' registry entry to match the stored setting.
        CheckBox1.Checked = My.Settings.Start_with_Windows
        ' Refresh_Timer is in seconds and Interval in milliseconds, so 7 becomes 7000.
        Timer1.Interval = My.Settings.Refresh_Timer * 1000
        Timer1.Start()

    End Sub

    ''' <summary>
    ''' Friend so that the tests can run a tick directly.
    ''' </summary>
    Friend Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick

        'Pot tekočih procesov ostane ažurna
        For Each Vrstica As DataRow In Tabela_Opazovani_Procesi.Rows
            ' A row stored with an empty path gets it here from its running process, and the
            ' restart step below starts from that path.
            Dobi_Proces_Full_Path(Vrstica("proces_ime"))
        Next

        'Ponovno branje iz baze, izbrana vrstica ostane
        Dim Pozicija As Integer = Currency_Opazovani_Procesi.Position
        Posodobi_Tabelo_Opazovanih_Procesov()
        Posodobi_Ikone_Opazovanih_Procesov()
        ' Rereading the table moves the currency manager back to its first row, so a selection at
        ' position 2 is put back to 2.
        Currency_Opazovani_Procesi.Position = Pozicija

        'Ponovni zagon ustavljenih
        For Each Vrstica As DataRow In Tabela_Opazovani_Procesi.Rows
            ' Only rows marked for restart whose process is not found running are started. A
            ' running process is left alone, so ticking twice does not start a second copy.
            If Vrstica("proces_restart") = True AndAlso Dobi_Podatek_za_Aktivnost_Procesa(Vrstica("proces_ime")) = False Then
                Try
                    ' A missing or empty path makes Process.Start throw. The catch below logs it
                    ' with code 2, and the loop goes on with the remaining rows.
                    Process.Start(Vrstica("proces_full_path"), Vrstica("proces_stikala"))
                    Vpisi_v_Dnevnik(1, "Application restarted", Vrstica("proces_ime") & " was started again from " & Vrstica("proces_full_path"))
                    ' Balon_Zaprt is cleared before the balloon is shown. When two applications
                    ' restart before the user closes or clicks the first balloon, only the first
                    ' gets one.
                    If Vrstica("proces_notify") = True AndAlso Balon_Zaprt = True Then
                        Balon_Zaprt = False
                        NotifyIcon1.ShowBalloonTip(5000, "Application restarted", Vrstica("proces_ime") & " was started again.", ToolTipIcon.Info)
                    End If
                Catch ex As Exception
                    Vpisi_v_Dnevnik(2, "Error starting an application", Vrstica("proces_ime") & ": " & ex.Message)
                End Try
            End If
        Next

        Preveri_Procese()

    End Sub

    ''' <summary>
    ''' Either closing or clicking the balloon allows the next one.
    ''' </summary>
    Private Sub NotifyIcon1_BalloonTipClosed(ByVal sender As Object, ByVal e As EventArgs) Handles NotifyIcon1.BalloonTipClosed, NotifyIcon1.BalloonTipClicked
        Balon_Zaprt = True
    End Sub

    Private Sub NumericUpDown1_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        My.Settings.Refresh_Timer = NumericUpDown1.Value
        ' The new interval takes effect at once, and the value is stored so the next load restores
        ' it.
        Timer1.Interval = My.Settings.Refresh_Timer * 1000
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox1.CheckedChanged

        My.Settings.Start_with_Windows = CheckBox1.Checked

        ' CreateSubKey opens the per-user Run key, creating it if absent. DeleteValue with False
        ' does not throw when the value is already gone.
        Dim Kljuc As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Run")
        If CheckBox1.Checked = True Then
            Kljuc.SetValue("Kiwi Application Restarter", Application.ExecutablePath)
        Else
            Kljuc.DeleteValue("Kiwi Application Restarter", False)
        End If
        Kljuc.Close()

    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButton1.Click
        ' Add mode: no database id and empty fields.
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
        ' The name is read before the question, and the row is removed only on Yes.
        If MsgBox("Stop monitoring " & Ime & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then Brisi_Proces(Ime)
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Opening the running-process tab reuses the refresh button, and the log tab reloads the
        ' log text.
        If TabControl1.SelectedTab Is TabPage2 Then ToolStripButton5_Click(sender, e)
        If TabControl1.SelectedTab Is TabPage3 Then
            Posodobi_Dnevnik()
            TextBox1.Text = Dnevnik_Vsebina
        End If
    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButton5.Click

        'Tabela je vsakič nova, zato jo vsakič znova pripni
        Posodobi_Tabelo_Aktivnih_Procesov()
        DataGridView1.DataSource = Tabela_Aktivni_Procesi
        ' The currency manager comes from the grid's binding context for this new table, so
        ' ToolStripButton6 reads its Current from the rows shown.
        Currency_Aktivni_Procesi = DataGridView1.BindingContext(Tabela_Aktivni_Procesi)

        ' Headers are set by position and so follow the column order of Tabela_Aktivni_Procesi.
        ' The seventh column, CPU milliseconds, is then hidden by name.
        Dim Glave() As String = {"ID", "Name", "Description", "Memory (KB)", "Peak memory (KB)", "CPU seconds", "CPU milliseconds", "Minutes running", "Full path"}
        For i = 0 To Glave.Length - 1
            DataGridView1.Columns(i).HeaderText = Glave(i)
        Next
        DataGridView1.Columns("proces_cpu_time_milisekunde").Visible = False

    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButton6.Click
        DataRowView_Aktivni_Procesi = Currency_Aktivni_Procesi.Current
        With DataRowView_Aktivni_Procesi
            ' ToString turns a DBNull description or path into an empty string, since Napolni
            ' takes strings.
            Vstavi.Napolni(False, 0, .Item("proces_ime"), .Item("proces_opis").ToString, .Item("proces_full_path").ToString, "", False, False)
        End With
        Vstavi.ShowDialog()
    End Sub

End Class
