' Keeps two in-memory process tables and a SQLite file that stores the watched applications and a
' log. Preveri_Bazo creates the file and both tables when the file is missing. The other database
' methods open it with New=False, share one connection and command, and close the connection in
' Finally. The watched table is built and bound to MAIN.DataGridView3 by
' Naredi_Tabelo_Opazovanih_Procesov and refilled by Posodobi_Tabelo_Opazovanih_Procesov. Insert,
' update and delete each refill it and then redraw the grid's icon and status cells by row index,
' while Posodobi_Tabelo_Aktivnih_Procesov rebuilds the running-process snapshot from
' Process.GetProcesses.
Imports System.Data
Imports System.Data.SQLite
Imports System.IO

Module Prog

    ''' <summary>
    ''' Replaced by a new DataTable on each Posodobi_Tabelo_Aktivnih_Procesov call, so anything
    ''' still holding an earlier instance keeps that instance's stale rows.
    ''' </summary>
    Public Tabela_Aktivni_Procesi As DataTable
    Public Currency_Aktivni_Procesi As CurrencyManager
    Public DataRowView_Aktivni_Procesi As DataRowView

    ''' <summary>
    ''' Loaded from kiwi_Procesi; its row i must line up with row i of MAIN.DataGridView3, because
    ''' the icon and status methods write into grid rows by table index.
    ''' </summary>
    Public Tabela_Opazovani_Procesi As DataTable
    ''' <summary>
    ''' Taken from the grid's BindingContext after the table is bound, so it follows the grid's
    ''' current row within this table.
    ''' </summary>
    Public Currency_Opazovani_Procesi As CurrencyManager
    Public DataRowView_Opazovani_Procesi As DataRowView

    'SQlite parametri
    Public Prog_Baza_Datoteka As String = "\KAR.kiwi"
    ''' <summary>
    ''' Built by plain concatenation, so the file name carries its own leading backslash; it needs
    ''' Prog_Baza_Datoteka declared above it because module field initializers run in declaration
    ''' order.
    ''' </summary>
    Public Prog_Baza As String = My.Application.Info.DirectoryPath & Prog_Baza_Datoteka
    ''' <summary>
    ''' Shared by every database method: each one closes it if open, sets a fresh connection string,
    ''' opens it, and closes it again in Finally, so these methods must not run nested or at the
    ''' same time.
    ''' </summary>
    Private conn As New SQLiteConnection
    ''' <summary>
    ''' Recreated through conn.CreateCommand at the start of each database method and disposed in
    ''' that method's Finally.
    ''' </summary>
    Private cmd As New SQLiteCommand
    ''' <summary>
    ''' Holds the open reader between ExecuteReader and Close in the two methods that read rows.
    ''' </summary>
    Private rd As IDataReader


    Public Balon_Zaprt As Boolean = True 'Vedenje balon info: je bil že zaprt?

    ''' <summary>
    ''' Filled by Posodobi_Dnevnik with the whole log as one block of text.
    ''' </summary>
    Public Dnevnik_Vsebina As String = ""

    ''' <summary>
    ''' Creates an empty nine-column table with no primary key, with Decimal for ids, memory, CPU
    ''' times and duration and String for name, description and path;
    ''' Posodobi_Tabelo_Aktivnih_Procesov calls it first, so every refresh starts with no rows.
    ''' </summary>
    Public Sub Naredi_Tabelo_Aktivnih_Procesov()

        'Kreiraj novo tabelo
        Tabela_Aktivni_Procesi = New DataTable("Tabela aktivnih procesov")

        Dim column As DataColumn

        With Tabela_Aktivni_Procesi

            'proces_comp_id
            column = New DataColumn("proces_comp_id", Type.GetType("System.Decimal"))
            .Columns.Add(column)

            'proces_ime
            column = New DataColumn("proces_ime", Type.GetType("System.String"))
            .Columns.Add(column)

            'proces_opis
            column = New DataColumn("proces_opis", Type.GetType("System.String"))
            .Columns.Add(column)

            'proces_mem
            column = New DataColumn("proces_mem", Type.GetType("System.Decimal"))
            .Columns.Add(column)

            'proces_mem_max
            column = New DataColumn("proces_mem_max", Type.GetType("System.Decimal"))
            .Columns.Add(column)

            'proces_cpu_time_sekunde
            column = New DataColumn("proces_cpu_time_sekunde", Type.GetType("System.Decimal"))
            .Columns.Add(column)

            'proces_cpu_time_milisekunde
            column = New DataColumn("proces_cpu_time_milisekunde", Type.GetType("System.Decimal"))
            .Columns.Add(column)

            'proces_trajanje
            column = New DataColumn("proces_trajanje", Type.GetType("System.Decimal"))
            .Columns.Add(column)

            'proces_full_path
            column = New DataColumn("proces_full_path", Type.GetType("System.String"))
            .Columns.Add(column)


        End With

    End Sub


    Public Sub Posodobi_Tabelo_Aktivnih_Procesov()

        Naredi_Tabelo_Aktivnih_Procesov()


        'Zajemi trenutne Run Processe
        Dim processlist() As Process = Process.GetProcesses

        'Podatke iz procesov vnesi v tabelo
        For i = processlist.GetLowerBound(0) To processlist.GetUpperBound(0)
            ' Swallows any failure to create or add a row, so one process that can't be read never
            ' stops the loop; that process is simply missing from the table.
            Try

                Dim row As DataRow

                row = Tabela_Aktivni_Procesi.NewRow

                ' Covers the Id, name and memory reads; memory is working set and peak working set
                ' in bytes divided by 1024 and rounded to whole kilobytes, so 2,097,152 bytes
                ' becomes 2048. If a read here throws, the row is still added with the name "Error
                ' reading!".
                Try

                    'proces_comp_id
                    row("proces_comp_id") = processlist(i).Id

                    'proces_ime
                    row("proces_ime") = processlist(i).ProcessName


                    'Velikosti spomina in CPU times nimajo smisla dokler se izvaja sam Kiwi monitor
                    'proces_mem
                    row("proces_mem") = FormatNumber(processlist(i).WorkingSet64 / 1024, 0)

                    'proces_mem_max
                    row("proces_mem_max") = FormatNumber(processlist(i).PeakWorkingSet64 / 1024, 0)

                    'proces_trajanje
                    Try
                        ' Covers the reads that throw for processes that have already exited or
                        ' whose details are denied: start time, processor time and the module
                        ' list. Duration is minutes since start with one decimal, so a process
                        ' started 90 minutes ago shows 90.0.
                        Dim ts As TimeSpan = DateTime.Now - processlist(i).StartTime
                        ' An age of more than a year is stored as 0 instead of a duration.
                        If ts.TotalDays > 365 Then
                            row("proces_trajanje") = 0
                        Else
                            row("proces_trajanje") = FormatNumber(ts.TotalMinutes, 1)
                        End If

                        'proces_cpu_time_sekunde
                        row("proces_cpu_time_sekunde") = FormatNumber(processlist(i).TotalProcessorTime.TotalMilliseconds / 1000 / Environment.ProcessorCount, 2)

                        'proces_cpu_time_milisekunde
                        row("proces_cpu_time_milisekunde") = processlist(i).TotalProcessorTime.TotalMilliseconds / Environment.ProcessorCount

                        'Get the full path of the executable
                        Dim proc As System.Diagnostics.Process = System.Diagnostics.Process.GetProcessById(processlist(i).Id) 'Proces ID.
                        ' CPU time above is total processor milliseconds divided by the core
                        ' count, stored once as seconds with two decimals and once unrounded, so
                        ' 8000 ms on 4 cores gives 2.00 and 2000. The process is fetched again by
                        ' Id, which throws if it has ended meanwhile, and module 0 is its main
                        ' executable, whose file name and description fill the path and
                        ' description columns.
                        Dim module_ As System.Diagnostics.ProcessModule = proc.Modules.Item(0)

                        'Proces full path
                        row("proces_full_path") = module_.FileVersionInfo.FileName
                        row("proces_opis") = module_.FileVersionInfo.FileDescription


                    Catch ex As Exception

                        'Če je proces že končal
                        row("proces_trajanje") = 0
                        ' Along with the duration reset above, this zeroes the time fields after a
                        ' failure; path and description stay DBNull if the throw came before they
                        ' were set, and memory keeps its value.
                        row("proces_cpu_time_sekunde") = 0
                        row("proces_cpu_time_milisekunde") = 0

                    End Try

                Catch ex As Exception

                    ' Any column not assigned before the throw stays DBNull in this row.
                    row("proces_ime") = "Error reading!"
                End Try


                ' Reached after either inner Catch too; the AcceptChanges after the loop then
                ' marks every added row as unchanged.
                Tabela_Aktivni_Procesi.Rows.Add(row)


            Catch ex As Exception

            End Try

        Next


        'Commit all the new rows
        Tabela_Aktivni_Procesi.AcceptChanges()

    End Sub

    ''' <summary>
    ''' Draws the icon associated with a file, scaled to a square of the given side, and returns the
    ''' new bitmap for the caller to keep. The Graphics is created before the Try so the Finally
    ''' disposes it on every path, including after a Return.
    ''' </summary>
    Public Function Obdelaj_Sliko(ByVal File_Full_Path As String, ByVal Velikost_Piksli As Integer)

        Dim Bitmap_Slike As New Bitmap(Velikost_Piksli, Velikost_Piksli)

        'Create Graphics for the bitmap
        Dim Grafika_Slike As Graphics
        Grafika_Slike = Graphics.FromImage(Bitmap_Slike)
        ' Bilinear smoothing applies whenever the icon image is stretched or shrunk to
        ' Velikost_Piksli.
        Grafika_Slike.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBilinear

        ' ExtractAssociatedIcon throws for an empty or missing path, which sends control to the
        ' Catch and its fallback image.
        Try

            'Get icon
            Dim ico As System.Drawing.Icon = System.Drawing.Icon.ExtractAssociatedIcon(File_Full_Path)

            'Draw icon
            Using Slika_Ikone As Bitmap = ico.ToBitmap
                Grafika_Slike.DrawImage(Slika_Ikone, 0, 0, Velikost_Piksli, Velikost_Piksli)
            End Using
            ' Disposed only after its bitmap copy has been drawn into the result.
            ico.Dispose()

            'Return image
            Return Bitmap_Slike

        Catch ex As Exception

            'Če pride do napake zarad velikosti piksla pobarvam kvadratek z barvo ozadja ListView1
            If Velikost_Piksli = 28 Then
                ' A side of 28, the size Posodobi_Ikone_Opazovanih_Procesov asks for, stretches
                ' the fallback image at index 2 of ImageList1 over the whole square.
                Grafika_Slike.DrawImage(MAIN.ImageList1.Images(2), 0, 0, Velikost_Piksli, Velikost_Piksli)
                Return Bitmap_Slike
            End If

            ' Any other side draws the fallback at 16x16 in the top-left corner, so for a 32-pixel
            ' request only a quarter of the bitmap is covered and the rest keeps the new bitmap's
            ' initial pixels.
            Grafika_Slike.DrawImage(MAIN.ImageList1.Images(2), 0, 0, 16, 16)
            Return Bitmap_Slike

        Finally
            Grafika_Slike.Dispose()

        End Try


    End Function


    ''' <summary>
    ''' Returns True at the first running process whose ProcessName (the name without its file
    ''' extension) equals the argument, else False; a process whose name can't be read is skipped by
    ''' the empty Catch.
    ''' </summary>
    Public Function Dobi_Podatek_za_Aktivnost_Procesa(ByVal Ime_Procesa As String)

        For Each prc As Process In Process.GetProcesses
            Try
                If prc.ProcessName = Ime_Procesa Then Return True
            Catch ex As Exception
            End Try
        Next

        'Vrni, da ni aktiven
        Return False

    End Function

    ''' <summary>
    ''' Picks image 0 of ImageList2 when a process with this name is running and image 1 when none
    ''' is.
    ''' </summary>
    Public Function Posodobi_Ikono_Zarnice_Input_Proces(ByVal Proces_Ime As String)

        If Dobi_Podatek_za_Aktivnost_Procesa(Proces_Ime) = True Then
            Return MAIN.ImageList2.Images(0)
        Else
            Return MAIN.ImageList2.Images(1)
        End If

    End Function

    ''' <summary>
    ''' Creates the database only when the file doesn't exist yet; an existing file is left as it is
    ''' even if its tables differ. Both CREATE TABLE statements share one command text and run
    ''' through a single ExecuteNonQuery. It must run before the other database methods, which open
    ''' with New=False and expect kiwi_Procesi and kiwi_Dnevnik to exist.
    ''' </summary>
    Public Sub Preveri_Bazo()

        Try

            'Preveri, da baza še ne obstaja
            If File.Exists(Prog_Baza) = False Then

                'Odpiranje
                If conn.State = ConnectionState.Open Then conn.Close()
                ' New=True asks the SQLite provider to create a new database file.
                conn.ConnectionString = "Data Source=" & Prog_Baza & ";New=True;Version=3;UTF8Encoding=True;"
                conn.Open()

                cmd = conn.CreateCommand

                'Ustvarjanje baze s pripadajočimi tabelami in podtabelami
                cmd.CommandText = "CREATE TABLE kiwi_Procesi (proces_baza_id INTEGER PRIMARY KEY AUTOINCREMENT,proces_ime TEXT,proces_opis TEXT,proces_full_path TEXT,proces_stikala TEXT,proces_restart TEXT,proces_notify TEXT,prostor1_text TEXT,prostor2_text TEXT,prostor3_text TEXT,prostor1_num NUMERIC,prostor2_num NUMERIC,prostor3_num NUMERIC); " & _
                    "CREATE TABLE kiwi_Dnevnik (id INTEGER PRIMARY KEY AUTOINCREMENT,dnevnik_tip NUMERIC,dnevnik_timestamp TEXT,dnevnik_naslov TEXT,dnevnik_opis TEXT); "

                'Izvedba
                cmd.ExecuteNonQuery()

            End If

        Catch ex As Exception
            ' The user sees the full exception text, and the program goes on without the tables.
            MsgBox("Error creating the database!" & vbNewLine & vbNewLine & ex.ToString, MsgBoxStyle.Critical)
        Finally
            cmd.Dispose()
            conn.Close()
        End Try


    End Sub

    ''' <summary>
    ''' Builds the 13-column table that mirrors kiwi_Procesi, binds it to DataGridView3 and formats
    ''' the grid columns. It must run once before Posodobi_Tabelo_Opazovanih_Procesov, which only
    ''' clears and refills this table.
    ''' </summary>
    Public Sub Naredi_Tabelo_Opazovanih_Procesov()

        'Kreiraj novo tabelo
        Tabela_Opazovani_Procesi = New DataTable("Tabela opazovanih procesov")

        Dim column As DataColumn

        With Tabela_Opazovani_Procesi

            'proces_baza_id
            column = New DataColumn("proces_baza_id", Type.GetType("System.Decimal"))
            .Columns.Add(column)

            'proces_ime
            column = New DataColumn("proces_ime", Type.GetType("System.String"))
            .Columns.Add(column)

            'proces_opis
            column = New DataColumn("proces_opis", Type.GetType("System.String"))
            .Columns.Add(column)

            'proces_full_path
            column = New DataColumn("proces_full_path", Type.GetType("System.String"))
            .Columns.Add(column)

            'proces_stikala
            column = New DataColumn("proces_stikala", Type.GetType("System.String"))
            .Columns.Add(column)

            'proces_restart
            column = New DataColumn("proces_restart", Type.GetType("System.Boolean"))
            ' Restart and notify are Boolean here, while the database stores them as the text
            ' "True" or "False"; the loader does the conversion.
            .Columns.Add(column)

            'proces_notify
            column = New DataColumn("proces_notify", Type.GetType("System.Boolean"))
            .Columns.Add(column)

            'prostor1_text
            column = New DataColumn("prostor1_text", Type.GetType("System.String"))
            .Columns.Add(column)

            'prostor2_text
            column = New DataColumn("prostor2_text", Type.GetType("System.String"))
            .Columns.Add(column)

            'prostor3_text
            column = New DataColumn("prostor3_text", Type.GetType("System.String"))
            .Columns.Add(column)

            'prostor1_num
            column = New DataColumn("prostor1_num", Type.GetType("System.Decimal"))
            .Columns.Add(column)

            'prostor2_num
            column = New DataColumn("prostor2_num", Type.GetType("System.Decimal"))
            .Columns.Add(column)

            'prostor3_num
            column = New DataColumn("prostor3_num", Type.GetType("System.Decimal"))
            .Columns.Add(column)


        End With


        'Naredi primarni ključ
        Tabela_Opazovani_Procesi.PrimaryKey = New DataColumn() {Tabela_Opazovani_Procesi.Columns(1)}


        'Pripni na Datagridview
        With MAIN.DataGridView3
            ' The primary key set just above is proces_ime (column 1), so two stored rows with the
            ' same name make Rows.Add throw while loading.
            .DataSource = Tabela_Opazovani_Procesi

            ' Grid indices below assume the two image columns slika_ikona and slika_aktiven come
            ' before the bound columns, so table column k is grid column k + 2: index 2 is
            ' proces_baza_id, 3 the name, 8 notify, and 9 to 14 the six prostor columns.
            .Columns("slika_ikona").Width = 32
            .Columns("slika_ikona").HeaderText = ""

            ' DisplayIndex only moves the status image on screen; index lookups such as Columns(8)
            ' still use the collection position.
            .Columns("slika_aktiven").DisplayIndex = 8
            .Columns("slika_aktiven").HeaderText = ""
            .Columns("slika_aktiven").Width = 32

            .Columns(2).HeaderText = "Proces_Baza_ID"
            .Columns(2).Visible = False

            .Columns(3).HeaderText = "Name"
            .Columns(3).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells


            .Columns(4).HeaderText = "Description"
            .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns(4).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns(4).DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point) 'Nastavitev pisave
            .Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill


            .Columns(5).HeaderText = "Proces full path"
            .Columns(5).Visible = False

            .Columns(6).HeaderText = "Parameters"
            .Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns(6).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns(6).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells

            .Columns(7).HeaderText = "Restart"
            .Columns(7).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(7).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells

            .Columns(8).HeaderText = "Notify"
            .Columns(8).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(8).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells


            ' Hides the six prostor columns, grid indices 9 through 14.
            For i = 9 To 14
                .Columns(i).Visible = False
            Next

            .RowsDefaultCellStyle.BackColor = Color.Bisque
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige

            ' With sorting off, header clicks can't reorder rows;
            ' Posodobi_Ikone_Opazovanih_Procesov and Preveri_Procese write into grid row i from
            ' table row i and would put images on the wrong rows after a sort.
            .Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(3).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(4).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(6).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(7).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(8).SortMode = DataGridViewColumnSortMode.NotSortable

        End With


        Currency_Opazovani_Procesi = MAIN.DataGridView3.BindingContext(Tabela_Opazovani_Procesi)


    End Sub

    ''' <summary>
    ''' Clears the table and reloads every kiwi_Procesi row ordered by name, then sets the two
    ''' toolbar buttons and the status bar count from the row count. The inner Catch shows a message
    ''' box, and the outer Finally disposes the command and closes the connection on every path.
    ''' </summary>
    Public Sub Posodobi_Tabelo_Opazovanih_Procesov()

        Try

            'Request data from database
            Try

                'Počisti vsebino tabele
                Tabela_Opazovani_Procesi.Clear()


                'Odpiranje
                If conn.State = ConnectionState.Open Then conn.Close()
                conn.ConnectionString = "Data Source=" & Prog_Baza & ";New=False;Version=3;UTF8Encoding=True;"
                conn.Open()

                cmd = conn.CreateCommand

                'Branje vseh procesov in dodajanje v Tabelo
                cmd.CommandText = "SELECT proces_baza_id, proces_ime, proces_opis, proces_full_path, proces_stikala, proces_restart, proces_notify FROM kiwi_Procesi ORDER BY proces_ime ASC;"

                'Izvedba
                rd = cmd.ExecuteReader

                ' Reused for the two flag columns: Convert.ToString turns NULL into an empty
                ' string, which becomes "False" before the string goes into the Boolean column, so
                ' a missing flag loads as False.
                Dim ds As String = ""


                Do While rd.Read

                    Dim row As DataRow

                    row = Tabela_Opazovani_Procesi.NewRow

                    ' Reader columns are found by name through GetOrdinal, so their order in the
                    ' SELECT doesn't matter.
                    row("proces_baza_id") = Convert.ToDecimal(rd(rd.GetOrdinal("proces_baza_id")))
                    row("proces_ime") = Convert.ToString(rd(rd.GetOrdinal("proces_ime")))
                    row("proces_opis") = Convert.ToString(rd(rd.GetOrdinal("proces_opis")))
                    row("proces_full_path") = Convert.ToString(rd(rd.GetOrdinal("proces_full_path")))
                    row("proces_stikala") = Convert.ToString(rd(rd.GetOrdinal("proces_stikala")))

                    ds = Convert.ToString(rd(rd.GetOrdinal("proces_restart")))
                    If ds = "" Then ds = "False"
                    row("proces_restart") = ds

                    ds = Convert.ToString(rd(rd.GetOrdinal("proces_notify")))
                    If ds = "" Then ds = "False"
                    row("proces_notify") = ds


                    ' A duplicate proces_ime breaks the primary key and throws here; the load ends
                    ' with the message box and keeps the rows added so far.
                    Tabela_Opazovani_Procesi.Rows.Add(row)

                Loop

                rd.Close()


                'Disable buttons if no rows exist
                If Tabela_Opazovani_Procesi.Rows.Count = 0 Then
                    MAIN.ToolStripButton2.Enabled = False
                    MAIN.ToolStripButton4.Enabled = False
                Else
                    MAIN.ToolStripButton2.Enabled = True
                    MAIN.ToolStripButton4.Enabled = True
                End If

                'Posodobitev stanja spodaj desno
                MAIN.ToolStripStatusLabel1.Text = "Monitored applications: " & Tabela_Opazovani_Procesi.Rows.Count

            Catch ex As Exception
                MsgBox("Error loading process data from the database!" & vbNewLine & vbNewLine & ex.ToString, MsgBoxStyle.Critical)
            End Try


        Finally
            cmd.Dispose()
            conn.Close()
        End Try

    End Sub

    'Baza
    '################################################################

    Public Sub Vstavi_ali_Uredi_Proces_v_Bazo(ByVal Uredi As Boolean, ByVal Baza_ID As Integer, ByVal Ime As String, ByVal Staro_Ime As String, ByVal Opis As String, ByVal Pot As String, ByVal Stikala As String)


        ' Uredi = False inserts a new kiwi_Procesi row, and True updates the row whose
        ' proces_baza_id equals Baza_ID. The restart and notify flags are read from
        ' Vstavi.CheckBox1 and CheckBox2, not from the arguments, and are stored as "True" or
        ' "False" through CStr. All values travel as command parameters, so quotes in names or
        ' paths need no escaping.
        Try

            'Odpiranje
            If conn.State = ConnectionState.Open Then conn.Close()
            conn.ConnectionString = "Data Source=" & Prog_Baza & ";New=False;Version=3;UTF8Encoding=True;"
            conn.Open()

            cmd = conn.CreateCommand

            Dim q As String = ""

            If Uredi = False Then

                'Ustvarjanje
                q = "INSERT INTO kiwi_Procesi (proces_ime, proces_opis, proces_full_path, proces_stikala, proces_restart, proces_notify) VALUES (@ime, @opis, @pot, @stikala, @restart, @notify); "
                cmd.Parameters.AddWithValue("@ime", Ime)
                cmd.Parameters.AddWithValue("@opis", Opis)
                cmd.Parameters.AddWithValue("@pot", Pot)
                cmd.Parameters.AddWithValue("@stikala", Stikala)
                cmd.Parameters.AddWithValue("@restart", CStr(Vstavi.CheckBox1.Checked))
                cmd.Parameters.AddWithValue("@notify", CStr(Vstavi.CheckBox2.Checked))

            Else

                'Posodabljanje
                q = "UPDATE kiwi_Procesi SET proces_ime=@ime, proces_opis=@opis, proces_full_path=@pot, proces_stikala=@stikala, proces_restart=@restart, proces_notify=@notify WHERE proces_baza_id=@id;"
                cmd.Parameters.AddWithValue("@ime", Ime)
                cmd.Parameters.AddWithValue("@opis", Opis)
                cmd.Parameters.AddWithValue("@pot", Pot)
                cmd.Parameters.AddWithValue("@stikala", Stikala)
                cmd.Parameters.AddWithValue("@restart", CStr(Vstavi.CheckBox1.Checked))
                cmd.Parameters.AddWithValue("@notify", CStr(Vstavi.CheckBox2.Checked))
                cmd.Parameters.AddWithValue("@id", Baza_ID)

            End If


            'Izvedba
            cmd.CommandText = q
            cmd.ExecuteNonQuery()

            cmd.Dispose()
            conn.Close()

        Catch ex As Exception
            MsgBox("Error adding/altering an application!" & vbNewLine & vbNewLine & ex.ToString, MsgBoxStyle.Critical)
        Finally
            cmd.Dispose()
            conn.Close()
        End Try

        'Posodobitev tabele opazovanih procesov iz baze
        Posodobi_Tabelo_Opazovanih_Procesov()


        ' The reload leaves grid rows without images, so icons and then running status are redrawn
        ' for every row; both need the reloaded table to keep table and grid indices aligned.
        Posodobi_Ikone_Opazovanih_Procesov()


        Preveri_Procese()

    End Sub


    ''' <summary>
    ''' Deletes every row with this name, not a single row by id, then refreshes the table, icons
    ''' and status in the same order as after an insert or edit.
    ''' </summary>
    Public Sub Brisi_Proces(ByVal Proces_Ime As String)

        Try

            'Odpiranje
            If conn.State = ConnectionState.Open Then conn.Close()
            conn.ConnectionString = "Data Source=" & Prog_Baza & ";New=False;Version=3;UTF8Encoding=True;"
            conn.Open()

            cmd = conn.CreateCommand

            'Ustvarjanje
            Dim q As String = "DELETE FROM kiwi_Procesi WHERE proces_ime=@ime; "
            cmd.Parameters.AddWithValue("@ime", Proces_Ime)

            'Izvedba
            cmd.CommandText = q
            cmd.ExecuteNonQuery()


        Catch ex As Exception
            MsgBox("Error removing the entry!" & vbNewLine & vbNewLine & ex.ToString, MsgBoxStyle.Critical)
        Finally
            cmd.Dispose()
            conn.Close()
        End Try

        'Posodobitev tabele
        Posodobi_Tabelo_Opazovanih_Procesov()

        Posodobi_Ikone_Opazovanih_Procesov()


        Preveri_Procese()

    End Sub

    ''' <summary>
    ''' Writes one kiwi_Dnevnik entry stamped with the current time: type 1 for a restart, 2 for a
    ''' start that failed.
    ''' </summary>
    Public Sub Vpisi_v_Dnevnik(ByVal Tip As Integer, ByVal Naslov As String, ByVal Opis As String)

        ' Any failure, including a missing kiwi_Dnevnik table, is swallowed without a message, so
        ' writing to the log never interrupts the caller.
        Try

            'Odpiranje
            If conn.State = ConnectionState.Open Then conn.Close()
            conn.ConnectionString = "Data Source=" & Prog_Baza & ";New=False;Version=3;UTF8Encoding=True;"
            conn.Open()

            cmd = conn.CreateCommand

            'Ustvarjanje
            cmd.CommandText = "INSERT INTO kiwi_Dnevnik (dnevnik_tip, dnevnik_timestamp, dnevnik_naslov, dnevnik_opis) VALUES (@tip, @cas, @naslov, @opis);"
            cmd.Parameters.AddWithValue("@tip", Tip)
            ' A year-month-day, 24-hour timestamp sorts in time order as plain text.
            cmd.Parameters.AddWithValue("@cas", Now.ToString("yyyy-MM-dd HH:mm:ss"))
            cmd.Parameters.AddWithValue("@naslov", Naslov)
            cmd.Parameters.AddWithValue("@opis", Opis)

            'Izvedba
            cmd.ExecuteNonQuery()

        Catch ex As Exception
        Finally
            cmd.Dispose()
            conn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Reads every kiwi_Dnevnik entry, newest first, into Dnevnik_Vsebina as text.
    ''' </summary>
    Public Sub Posodobi_Dnevnik()

        ' Emptied before reading, so a failed read leaves an empty log instead of the previous
        ' one.
        Dnevnik_Vsebina = ""

        Try

            'Odpiranje
            If conn.State = ConnectionState.Open Then conn.Close()
            conn.ConnectionString = "Data Source=" & Prog_Baza & ";New=False;Version=3;UTF8Encoding=True;"
            conn.Open()

            cmd = conn.CreateCommand
            cmd.CommandText = "SELECT dnevnik_timestamp, dnevnik_naslov, dnevnik_opis FROM kiwi_Dnevnik ORDER BY id DESC;"

            'Izvedba
            rd = cmd.ExecuteReader

            Do While rd.Read
                ' Each entry becomes the timestamp, two spaces and the title on one line, the
                ' description on the next, then a blank line.
                Dnevnik_Vsebina &= rd("dnevnik_timestamp") & "  " & rd("dnevnik_naslov") & vbNewLine & rd("dnevnik_opis") & vbNewLine & vbNewLine
            Loop

            rd.Close()

        Catch ex As Exception
            MsgBox("Error loading the log!" & vbNewLine & vbNewLine & ex.ToString, MsgBoxStyle.Critical)
        Finally
            cmd.Dispose()
            conn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Removes every single quote and leaves all other characters, so "it's" becomes "its"; a
    ''' Nothing argument throws on Replace.
    ''' </summary>
    Public Function Filtriraj_SQL(ByVal Vsebina As String)

        Dim new_data As String

        'Ubij nevarne znake
        new_data = Vsebina.Replace("'", "")

        Return new_data

    End Function

    ''' <summary>
    ''' Finds the first running process with this name, reads its main module's file path, and
    ''' writes that path into proces_full_path of every kiwi_Procesi row with the same name.
    ''' </summary>
    Public Sub Dobi_Proces_Full_Path(ByVal Proces_Ime As String)

        Dim proces_full_path As String = ""

        For Each prc As System.Diagnostics.Process In System.Diagnostics.Process.GetProcesses
            Try
                If prc.ProcessName = Proces_Ime Then

                    Dim moduleitem As ProcessModule = prc.Modules(0)
                    proces_full_path = moduleitem.FileVersionInfo.FileName

                    Exit For

                End If

            Catch ex As Exception

            End Try

        Next

        ' When no process matched or its module couldn't be read, the path is still empty;
        ' File.Exists returns False for an empty string, so the method returns without touching
        ' the database.
        If File.Exists(proces_full_path) = False Then Exit Sub

        ' Database failures here are swallowed without a message.
        Try

            'Odpiranje
            If conn.State = ConnectionState.Open Then conn.Close()
            conn.ConnectionString = "Data Source=" & Prog_Baza & ";New=False;Version=3;UTF8Encoding=True;"
            conn.Open()

            cmd = conn.CreateCommand

            'Ustvarjanje
            cmd.CommandText = "UPDATE kiwi_Procesi SET proces_full_path=@pot WHERE proces_ime=@ime;"
            cmd.Parameters.AddWithValue("@pot", proces_full_path)
            cmd.Parameters.AddWithValue("@ime", Proces_Ime)

            'Izvedba
            cmd.ExecuteNonQuery()

        Catch ex As Exception
        Finally
            cmd.Dispose()
            conn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Sets the icon cell of each grid row from the same-index table row's stored path at side 28;
    ''' an empty or missing path gets the fallback image from Obdelaj_Sliko.
    ''' </summary>
    Public Sub Posodobi_Ikone_Opazovanih_Procesov()

        'Posodobi ikone
        For i = 0 To Tabela_Opazovani_Procesi.Rows.Count - 1
            MAIN.DataGridView3.Rows(i).Cells("slika_ikona").Value = Obdelaj_Sliko(Tabela_Opazovani_Procesi.Rows.Item(i).Item("proces_full_path").ToString, 28)
        Next

    End Sub

    ''' <summary>
    ''' Sets each status cell to image 0 of ImageList1 when a process with that row's name runs, and
    ''' image 1 otherwise. Each row calls Dobi_Podatek_za_Aktivnost_Procesa, which lists all
    ''' processes again, so the work grows with watched rows times running processes.
    ''' </summary>
    Public Sub Preveri_Procese()

        'Za vsak proces preveri stanje
        For i = 0 To Tabela_Opazovani_Procesi.Rows.Count - 1
            If Dobi_Podatek_za_Aktivnost_Procesa(Tabela_Opazovani_Procesi.Rows.Item(i).Item("proces_ime")) = True Then
                MAIN.DataGridView3.Rows(i).Cells("Slika_aktiven").Value = MAIN.ImageList1.Images(0)
            Else
                MAIN.DataGridView3.Rows(i).Cells("Slika_aktiven").Value = MAIN.ImageList1.Images(1)
            End If
        Next

    End Sub


    ''' <summary>
    ''' Returns the file description of the first running process with this name.
    ''' </summary>
    Public Function Dobi_Proces_Opis(ByVal Proces_Ime As String)

        Dim proces_opis As String = ""

        For Each prc As System.Diagnostics.Process In System.Diagnostics.Process.GetProcesses
            Try
                If prc.ProcessName = Proces_Ime Then

                    Dim moduleitem As ProcessModule = prc.Modules(0)
                    proces_opis = moduleitem.FileVersionInfo.FileDescription

                    Exit For

                End If

            Catch ex As Exception

            End Try

        Next


        ' The prompt is returned when no process matched, its module couldn't be read or the
        ' description is empty; a Nothing description also equals "" in a VB string comparison.
        If proces_opis = "" Then
            Return "Enter a description for this app"
        Else
            Return proces_opis
        End If

    End Function

End Module
