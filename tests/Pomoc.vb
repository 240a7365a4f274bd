<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Each test starts MAIN, as the program does, on a database file of its own.</summary>
Public MustInherit Class Test_z_Bazo
    Implements IDisposable

    Public Sub New()
        Prog_Baza = Path.Combine(Path.GetTempPath(), "kiwi_test_" & Guid.NewGuid().ToString() & ".kiwi")
    End Sub

    ''' <summary>The program's default instances, as Prog sees them.</summary>
    Protected ReadOnly Property MAIN As Kiwi_Application_Restarter.MAIN
        Get
            Return Kiwi_Application_Restarter.My.MyProject.Forms.MAIN
        End Get
    End Property

    Protected ReadOnly Property Vstavi As Kiwi_Application_Restarter.Vstavi
        Get
            Return Kiwi_Application_Restarter.My.MyProject.Forms.Vstavi
        End Get
    End Property

    Protected Sub SQL(ByVal Ukaz As String)
        Using c As New SQLiteConnection("Data Source=" & Prog_Baza)
            c.Open()
            Using k = c.CreateCommand()
                k.CommandText = Ukaz
                k.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Runs Dejanje and answers, as a user would, the modal window (Vstavi or a message box) that
    ''' it opens.
    ''' </summary>
    Protected Sub Odgovori(ByVal Odgovor As Action(Of Form), ByVal Dejanje As Action)
        Dim Odgovorjeno As Boolean = False
        Dim Ob_Mirovanju As EventHandler =
            Sub(s, e)
                For Each f As Form In Application.OpenForms
                    If Not Odgovorjeno AndAlso f.Modal AndAlso f.Visible Then
                        Odgovorjeno = True
                        f.BeginInvoke(Odgovor, f)
                    End If
                Next
            End Sub
        AddHandler Application.Idle, Ob_Mirovanju
        Try
            Dejanje()
        Finally
            RemoveHandler Application.Idle, Ob_Mirovanju
        End Try
        Assert.True(Odgovorjeno)
    End Sub

    Protected Function Barva_Slike(ByVal Vrstica As Integer) As Color
        Return CType(MAIN.DataGridView3.Rows(Vrstica).Cells("slika_aktiven").Value, Bitmap).GetPixel(8, 8)
    End Function

    ''' <summary>A copy of /bin/sleep under a name of its own, since running is judged by process name.</summary>
    Protected ReadOnly Spanec As String = Path.Combine(Path.GetTempPath(), "kiwi_spanec")

    Protected Function Zazeni_Spanca() As Process
        If Not File.Exists(Spanec) Then File.Copy("/bin/sleep", Spanec)
        Dim Proces = Process.Start(Spanec, "600")
        Threading.Thread.Sleep(300) 'do exec ima proces še ime testa
        Return Proces
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        MAIN.Close()
        For Each p In Process.GetProcessesByName("kiwi_spanec")
            p.Kill()
            p.WaitForExit()
        Next
        File.Delete(Prog_Baza)
    End Sub

End Class
