''' <summary>
''' Drives Timer1_Tick directly against a database seeded by SQL, and counts running copies by
''' process name. Both tests check that changed settings reach the timer, the stored settings and
''' the Run registry key at once.
''' </summary>
Public Class Opazovanje_Test
    Inherits Test_z_Bazo

    ''' <summary>
    ''' The pause lets a freshly started copy take its own name before it is counted.
    ''' </summary>
    Private Function Tecoci() As Integer
        Threading.Thread.Sleep(300)
        Return Process.GetProcessesByName("kiwi_spanec").Length
    End Function

    <Fact>
    Public Sub Ustavljen_proces_se_ponovno_zazene_in_zapise_v_dnevnik()
        MAIN.Show()
        Dim Proces = Zazeni_Spanca()
        'kiwi_spanec brez poti: tik jo vzame tekočemu procesu, ko ga ima v tabeli
        SQL("INSERT INTO kiwi_Procesi (proces_ime, proces_full_path, proces_stikala, proces_restart, proces_notify) VALUES ('kiwi_spanec', '', '600', 'True', 'True');" &
            "INSERT INTO kiwi_Procesi (proces_ime, proces_full_path, proces_stikala, proces_restart) VALUES ('kiwi_alone', '" & Spanec & "', '600', 'False');" &
            "INSERT INTO kiwi_Procesi (proces_ime, proces_full_path, proces_restart) VALUES ('kiwi_missing', '/nonexistent/kiwi_missing', 'True');")
        MAIN.Timer1_Tick(Nothing, EventArgs.Empty)
        ' A second tick must not start another copy while one is already running, so the count
        ' stays 1.
        MAIN.Timer1_Tick(Nothing, EventArgs.Empty)
        Assert.Equal(1, Tecoci())

        Proces.Kill()
        Proces.WaitForExit()
        ' This position must survive the table reread in the tick.
        Currency_Opazovani_Procesi.Position = 2
        MAIN.Timer1_Tick(Nothing, EventArgs.Empty)

        Assert.Equal(1, Tecoci())
        ' A different Id shows the process was started again from the path filled in by the
        ' earlier ticks.
        Assert.NotEqual(Proces.Id, Process.GetProcessesByName("kiwi_spanec")(0).Id)
        Assert.Equal(2, Currency_Opazovani_Procesi.Position)
        ' kiwi_spanec has notify set, so its restart showed a balloon and cleared the flag.
        Assert.False(Balon_Zaprt)

        MAIN.TabControl1.SelectedTab = MAIN.TabPage3
        Dim Dnevnik As String = MAIN.TextBox1.Text
        Assert.StartsWith(Now.ToString("yyyy-MM-dd"), Dnevnik)
        Assert.Contains("kiwi_spanec was started again from " & Spanec, Dnevnik)
        ' kiwi_missing is marked for restart but its path does not exist, so it is logged as an
        ' error. kiwi_alone is not marked and is never logged.
        Assert.Contains("Error starting an application" & vbNewLine & "kiwi_missing:", Dnevnik)
        Assert.DoesNotContain("kiwi_alone", Dnevnik)
        ' The restart entry comes before the later error entry.
        Assert.True(Dnevnik.IndexOf("kiwi_spanec") < Dnevnik.LastIndexOf("kiwi_missing"))
    End Sub

    <Fact>
    Public Sub Nastavitve_veljajo_takoj()
        MAIN.Show()
        ' The handler was attached in Load, so this change reaches the timer and settings
        ' immediately.
        MAIN.NumericUpDown1.Value = 7
        Assert.Equal(7000, MAIN.Timer1.Interval)
        Assert.Equal(7, Kiwi_Application_Restarter.My.Settings.Refresh_Timer)

        Dim Run As String = "HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Run"
        MAIN.CheckBox1.Checked = True
        Assert.Equal(Application.ExecutablePath, Microsoft.Win32.Registry.GetValue(Run, "Kiwi Application Restarter", Nothing))
        MAIN.CheckBox1.Checked = False
        Assert.Null(Microsoft.Win32.Registry.GetValue(Run, "Kiwi Application Restarter", Nothing))
        Assert.False(Kiwi_Application_Restarter.My.Settings.Start_with_Windows)
    End Sub

End Class
