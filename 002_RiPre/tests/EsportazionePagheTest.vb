''' <summary>
''' Form28, the payroll export: the window Form1's export menus open, its list of the company's
''' employees and the file each routine writes for January 2026.
''' </summary>
Public Class EsportazionePagheTest

    ''' <summary>
    ''' An empty absence entry: four spaces for the code, then four digits of hours.
    ''' </summary>
    Private Shared ReadOnly Vuoto As String = "    0000"

    ''' <summary>
    ''' The main window started on the test database (its start-up completes the schema), with
    ''' company IT1, January 2026 and two of its employees; a third belongs to another company.
    ''' </summary>
    Private Shared Function Principale(ByVal amb As Ambiente, ByVal opzione As String) As RiPre.Form1
        ' A fresh window even when an earlier test stopped before it closed.
        RiPre.My.MyProject.Forms.Form28 = Nothing
        ' Form1's default instance; the test database gets its rows only after the window has
        ' started and completed the schema.
        Dim f1 = RiPre.My.MyProject.Forms.Form1
        f1.Show()
        Application.DoEvents()
        ' Employee 1 carries trip and overnight values, and employee 2 carries empty strings in
        ' the same columns. Employee 3 is in company IT2, so the grid of IT1 does not list it.
        ' Schedule 1 has eight hours Monday to Friday and none on the weekend.
        amb.Esegui("INSERT INTO Aziende (PartitaIva, Denominazione) VALUES ('IT1', 'Ditta Prova');" &
                   "INSERT INTO Dipendenti (ID, Cognome, Nome, Matricola, CodiceOrario, Azienda, Nota2, IndicatoreTrasferte, MaggTrasferte, MinTrasferte, IndicatorePernottamento, MaggPernottamento, MinPernottamento) VALUES (1, 'Rossi', 'Mario', '123', 1, 'IT1', '5', 5, 40, 30, 0, 25.5, 20);" &
                   "INSERT INTO Dipendenti (ID, Cognome, Nome, Matricola, CodiceOrario, Azienda, Nota2, IndicatoreTrasferte, MaggTrasferte, MinTrasferte, IndicatorePernottamento, MaggPernottamento, MinPernottamento) VALUES (2, 'Bianchi', 'Anna', '45', 1, 'IT1', 'LC', '', '', '', '', '', '');" &
                   "INSERT INTO Dipendenti (ID, Cognome, Nome, Matricola, CodiceOrario, Azienda) VALUES (3, 'Verdi', 'Luca', '7', 1, 'IT2');" &
                   "INSERT INTO OrariLavoro (ID, Lu, Ma, Me, Gi, Ve, Sa, Do) VALUES (1, '8', '8', '8', '8', '8', '', '')")
        f1.pivaSel = "IT1"
        ' The routines the tests reach depend on this option: "" for the standard and Opzionale 1
        ' routines, "skill", and "gardario" for GISPaghe.
        f1.Opzione = opzione
        f1.ComboBox2.Text = "2026"
        f1.ComboBox3.Text = "01"
        Return f1
    End Function

    Private Shared Sub Giorno(ByVal amb As Ambiente, ByVal coddip As Integer, ByVal giorno As Integer, ByVal ordinarie As String, ByVal straordinarie As String, ByVal assenza As String, ByVal oreAssenza As String)
        ' Hours are put into the SQL without quotes and only the absence name is quoted, so
        ' passing "NULL" as oreAssenza stores a null. The second absence is always empty with zero
        ' hours.
        amb.Esegui("INSERT INTO Cartellino (CodDip, Anno, Mese, Giorno, Ordinarie, Straordinarie, Assenza1, OreAss1, Assenza2, OreAss2, TipoStraord) VALUES (" &
                   coddip & ", 2026, 1, " & giorno & ", " & ordinarie & ", " & straordinarie & ", '" & assenza & "', " & oreAssenza & ", '', 0, '')")
    End Sub

    ''' <summary>Header of a skill/TeamSystem record: first field, channel, code, names, period.</summary>
    Private Shared Function Testata(ByVal primo As String, ByVal canale As String, ByVal codice As String, ByVal cognome As String, ByVal nome As String) As String
        ' Fixed widths: 4 + 2 + 9 + 34 + 34 + 12 = 95 characters. For example, code "45" becomes
        ' "000000045". The period is always 1 to 31 January 2026.
        Return primo & canale & codice.PadLeft(9, "0"c) & cognome.PadRight(34) & nome.PadRight(34) & "010126" & "310126"
    End Function

    Private Shared Function Blocco(ByVal ore As String, ParamArray voci() As String) As String
        ' One day: four digits of hours, then six eight-character absence entries, with the unused
        ' ones filled with Vuoto. That makes 4 + 6 × 8 = 52 characters, whatever the number of
        ' entries.
        Return ore & String.Join("", voci) & String.Concat(Enumerable.Repeat(Vuoto, 6 - voci.Length))
    End Function

    Private Shared Function Riempimento(ByVal giorniScritti As Integer) As String
        ' Empty days up to the 31st. For example, Riempimento(4) adds 27 blocks of "0000" and six
        ' empty entries.
        Return String.Concat(Enumerable.Repeat(Blocco("0000"), 31 - giorniScritti))
    End Function

    ''' <summary>Form28 as Form1's menus open it, with the given rows selected.</summary>
    Private Shared Function Apri(ByVal destinazione As String, ByVal codiceDitta As String, ParamArray righe() As Integer) As RiPre.Form28
        Dim f28 = RiPre.My.MyProject.Forms.Form28
        ' The destination is set before Show, as Form1's menus do. The company code is set only
        ' after the load has run.
        f28.TextBox1.Text = destinazione
        f28.Show()
        Application.DoEvents()
        f28.TextBox2.Text = codiceDitta
        ' Clears the selection the grid makes on load, so that only the listed rows are exported.
        f28.DataGridView1.ClearSelection()
        For Each r In righe
            f28.DataGridView1.Rows(r).Selected = True
        Next
        Return f28
    End Function

    <Fact>
    Public Sub LoStandardScriveUnRecordTeamSystemPerLavoratoreSelezionato()
        Using amb As New Ambiente()
            Principale(amb, "")
            Giorno(amb, 1, 1, "8", "0", "", "0")
            Giorno(amb, 1, 2, "7.5", "1", "", "0")
            Giorno(amb, 1, 3, "0", "0", "Ferie", "8")
            ' FS hours are dropped (Form28.vb: "FS" clears the absence), and the export goes on.
            Giorno(amb, 1, 4, "0", "0", "FS", "8")
            Giorno(amb, 2, 1, "6", "0", "", "0")
            Dim uscita = Path.Combine(amb.Cartella, "TRRIPA.D")
            Dim f28 = Apri(uscita, "12", 0, 1)
            Dim griglia = f28.DataGridView1
            Assert.Equal(2, griglia.Rows.Count)
            Assert.Equal("Bianchi", griglia.Rows(0).Cells(1).Value)
            Assert.Equal("45", griglia.Rows(0).Cells(5).Value)
            Assert.Equal("LC", griglia.Rows(0).Cells(8).Value)
            ' The second row is Rossi's, and 25.5 is his MaggPernottamento.
            Assert.Equal(25.5, CDbl(griglia.Rows(1).Cells(13).Value))
            f28.Button1.PerformClick()

            Assert.Contains("Dati esportati correttamente", amb.Messaggi)

            ' Rossi's day 2 has 7.5 ordinary and 1 overtime hours, written as 0850: the sum times
            ' 100 in four digits. His day 3 holiday keeps four letters of "Ferie". The code typed
            ' as "12" is expected four digits wide as "0012".
            Dim rossi = Testata("0012", "05", "123", "Rossi", "Mario") &
                Blocco("0800") & Blocco("0850") & Blocco("0000", "Feri0800") & Blocco("0000") & Riempimento(4)
            ' Nota2 "LC": channel 01 and the day's hours in an LC entry.
            Dim bianchi = Testata("0012", "01", "45", "Bianchi", "Anna") & Blocco("0000", "LC  0600") & Riempimento(1)
            Dim testo = File.ReadAllText(uscita)
            ' The order of the two employees in the file is not fixed, so both orders pass.
            Assert.True(testo = rossi & bianchi Or testo = bianchi & rossi, testo)
            ' 95 + 31 × 52 = 1707 characters for each employee.
            Assert.Equal(95 + 31 * 52, rossi.Length)
        End Using
    End Sub

    ''' <summary>
    ''' Opzionale 1 with stete.txt writes 80126p.dat, one line a day: Rossi's ordinary plus
    ''' overtime (straordinari SI), Bianchi's ordinary only, and nothing for a code with no employee.
    ''' </summary>
    <Fact>
    Public Sub Opzionale1Scrive80126pConLeOreDiOgniLavoratore()
        Dim stete = Path.Combine(Application.StartupPath, "stete.txt")
        Using amb As New Ambiente()
            Try
                Dim f1 = Principale(amb, "")
                ' Only Rossi counts overtime. Bianchi's 2 overtime hours on day 5 are left out, so
                ' the expected lines read 8 + 2.25 = 10.25 as 000010250 for Rossi and 8 as
                ' 000008000 for Bianchi.
                amb.Esegui("UPDATE Dipendenti SET Straordinari = 'SI' WHERE ID = 1")
                Giorno(amb, 1, 5, "8", "2.25", "", "0")
                Giorno(amb, 2, 5, "8", "2", "", "0")
                ' Code 9 has no employee, so days 5 and 6 must produce no line.
                Giorno(amb, 9, 5, "8", "0", "", "0")
                Giorno(amb, 9, 6, "8", "0", "", "0")
                ' The file only needs to exist, and it is empty. It sits in the shared start-up
                ' folder, so Finally deletes it.
                File.WriteAllText(stete, "")
                ' The folder the folder dialog will return, where 80126p.dat is written.
                amb.Scegli(amb.Cartella)
                f1.Opzionale1ToolStripMenuItem.PerformClick()
                Assert.Contains("Operazione terminata", amb.Messaggi)
                Assert.Equal({"801260100123050126    000010250", "801260100045050126    000008000"}, File.ReadAllLines(Path.Combine(amb.Cartella, "80126p.dat")))
            Finally
                File.Delete(stete)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SkillScriveRilpreConLaDittaFissaEIlFestivo()
        Using amb As New Ambiente()
            Principale(amb, "skill")
            Giorno(amb, 1, 1, "8", "0", "", "0")
            Giorno(amb, 1, 2, "0", "0", "Festivo", "8")
            Dim uscita = Path.Combine(amb.Cartella, "rilpre.txt")
            ' TextBox2 is left empty, yet the expected header begins with the fixed "1543". The
            ' holiday is written as "  FS" with its eight hours.
            Apri(uscita, "", 1).Button1.PerformClick()

            Dim atteso = Testata("1543", "05", "123", "Rossi", "Mario") & Blocco("0800") & Blocco("0000", "  FS0800") & Riempimento(2)
            Assert.Equal(atteso, File.ReadAllText(uscita))
            ' A day with no absence hours stored stops the export, and the user is told.
            Giorno(amb, 1, 3, "8", "0", "", "NULL")
            Apri(uscita, "", 1).Button1.PerformClick()
            Assert.Contains(amb.Messaggi, Function(m) m.StartsWith("Esportazione non riuscita:"))
        End Using
    End Sub

    <Fact>
    Public Sub GisPagheScriveValdetiaConOrdinarieAssenzeStraordinariERiposi()
        Dim valdetia = Path.Combine(Application.StartupPath, "Valdetia.txt")
        Try
            Using amb As New Ambiente()
                Principale(amb, "gardario")
                ' Maps Ferie to the code FE whether or not the Assenze row already exists: the
                ' update covers an existing row, and the conditional insert covers a missing one.
                amb.Esegui("UPDATE Assenze SET CodiceEsportazione = 'FE' WHERE Descrizione = 'Ferie';" &
                           "INSERT INTO Assenze (ID, Descrizione, CodiceEsportazione) SELECT 'Fe', 'Ferie', 'FE' WHERE NOT EXISTS (SELECT 1 FROM Assenze WHERE Descrizione = 'Ferie');" &
                           "INSERT INTO DettaglioStraordinari2 (CodDip, Anno, Mese, Giorno, Descrizione, Maggiorazione, TotaleOre) VALUES (1, 2026, 1, 5, 'STRAORDINARIO DIURNO 30%', 'Z30', 2.5);" &
                           "INSERT INTO DettaglioStraordinari2 (CodDip, Anno, Mese, Giorno, Descrizione, Maggiorazione, TotaleOre) VALUES (1, 2026, 1, 5, 'Trasferta', 'TRAS', 1);" &
                           "INSERT INTO DettaglioStraordinari2 (CodDip, Anno, Mese, Giorno, Descrizione, Maggiorazione, TotaleOre) VALUES (1, 2026, 1, 5, 'TrasfertaEstero', 'TR10', 1);" &
                           "UPDATE Dipendenti SET MinTrasferte = 38.5, TrasfertaEstero = 'TR10' WHERE ID = 1;" &
                           "INSERT INTO DettaglioStraordinari2 (CodDip, Anno, Mese, Giorno, Descrizione, Maggiorazione, TotaleOre) VALUES (1, 2026, 1, 5, 'Pernottamento', 'PERN', 1)")
                Giorno(amb, 1, 1, "8", "0", "", "0")       ' giovedì
                Giorno(amb, 1, 2, "0", "0", "Ferie", "8")  ' venerdì
                Giorno(amb, 1, 3, "0", "0", "", "0")       ' sabato, 0 ore in orario
                Giorno(amb, 1, 4, "0", "0", "", "0")       ' domenica
                Giorno(amb, 1, 5, "8", "0", "", "0")       ' lunedì
                Apri(Path.Combine(amb.Cartella, "GISPAGHE.txt"), "", 1).Button1.PerformClick()

                ' The employee part of each line; "000123" is the Matricola "123" padded to six
                ' digits.
                Dim dip = "000" & "000261" & "0000" & "000123"
                Dim z = "0000000000"
                Dim righe = {
                    dip & "ORD  01/01/2026H" & z & "0000000800" & z & "0800G  ",
                    dip & "FE   02/01/2026H" & z & "0000000800" & z & "0800G  ",
                    dip & "XNLV 03/01/2026H" & z & z & z & "0000G  ",
                    dip & "XRIP 04/01/2026H" & z & z & z & "0000G  ",
                    dip & "ORD  05/01/2026H" & z & "0000000800" & z & "0800G  ",
                    dip & "Z30  05/01/2026H" & z & "0000000250" & z & "0000G  ",
                    dip & "TRAS 05/01/2026I" & z & z & "0000003850" & "0000G  ",
                    dip & "TR10 05/01/2026I" & z & z & "0000003850" & "0000G  ",
                    dip & "PERNT05/01/2026I" & z & z & "0000002550" & "0000G  "}
                Assert.Equal(String.Join(vbCrLf, righe) & vbCrLf, File.ReadAllText(valdetia))
                ' Every record has the same fixed width.
                Assert.All(righe, Sub(r) Assert.Equal(righe(0).Length, r.Length))
            End Using
        Finally
            ' Valdetia.txt is written to the start-up folder, not to the chosen path, so it is
            ' deleted even when the test fails.
            File.Delete(valdetia)
        End Try
    End Sub

End Class
