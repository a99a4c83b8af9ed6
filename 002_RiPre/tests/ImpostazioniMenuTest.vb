Imports System.Reflection

''' <summary>
''' The settings windows of the main menu: each value is set through the window, then a new start
''' of the main window (or the routine that reads it) must see it.
''' </summary>
Public Class ImpostazioniMenuTest

    ''' <summary>
    ''' A new start of the program on the test database: Form1_Load creates the settings tables
    ''' and reads them.
    ''' </summary>
    Private Shared Function Avvia(ByVal amb As Ambiente) As RiPre.Form1
        ' Setting a My.Forms default instance to Nothing disposes it. The next access builds a new
        ' Form1, so its Load runs again as at a real start.
        RiPre.My.MyProject.Forms.Form1 = Nothing
        Dim principale = RiPre.My.MyProject.Forms.Form1
        ' The path is set before Show, so Load opens the test database.
        principale.PercorsoDatabase = amb.Database
        principale.Show()
        Application.DoEvents()
        Return principale
    End Function

    <Fact>
    Public Sub IlPeriodoSalvatoDaIlMeseInizialeAlProssimoAvvio()
        Using amb As New Ambiente()
            Avvia(amb)
            ' Saved twice: the start reads Periodo only when it holds a single row.
            For Each mese In {"03", "07"}
                ' The same default instance is used on both passes.
                Dim finestra = RiPre.My.MyProject.Forms.Form31
                finestra.Show()
                finestra.ComboBox1.Text = mese
                finestra.Button1.PerformClick()
            Next
            ' "07" is read back, so the second save replaced the first row of Periodo instead of
            ' adding a second one.
            Assert.Equal("07", Avvia(amb).MeseIniziale)
            Assert.Empty(amb.Messaggi)
        End Using
    End Sub

    <Fact>
    Public Sub LeAssenzePredefiniteSalvateSonoLetteAlProssimoAvvio()
        Using amb As New Ambiente()
            ' Assenze holds a code and a description. The window is given descriptions, and the
            ' start reads back descriptions.
            amb.Esegui("INSERT INTO Assenze (ID, Descrizione) VALUES ('Fe', 'Ferie'), ('Pe', 'Permesso')")
            Avvia(amb)
            Dim finestra = RiPre.My.MyProject.Forms.Form35
            finestra.Show()
            finestra.ComboBox1.Text = "Ferie"
            finestra.ComboBox2.Text = "Permesso"
            finestra.Button1.PerformClick()
            Dim principale = Avvia(amb)
            Assert.Equal("Ferie", principale.AssGiorno)
            Assert.Equal("Permesso", principale.AssPermesso)
        End Using
    End Sub

    <Fact>
    Public Sub LeImpostazioniBuoniPastoSonoLetteAlProssimoAvvio()
        Using amb As New Ambiente()
            Avvia(amb)
            Dim finestra = RiPre.My.MyProject.Forms.Form42
            finestra.Show()
            ' On a fresh database the meal-voucher option starts at "No".
            Assert.Equal("No", finestra.ComboBox1.Text)
            finestra.ComboBox1.Text = "Si"
            ' The comma is the decimal separator this test expects: "6,5" reads back as 6.5.
            finestra.TextBox1.Text = "6,5"
            finestra.TextBox2.Text = "4"
            finestra.Button1.PerformClick()
            Dim principale = Avvia(amb)
            Assert.Equal("Si", principale.Buoni)
            Assert.Equal(6.5, principale.BuoniOre)
            Assert.Equal(4.0, principale.BuoniOre2)
        End Using
    End Sub

    <Fact>
    Public Sub OreBuoniPastoNonNumericheNonVengonoSalvate()
        Using amb As New Ambiente()
            Avvia(amb)
            Dim finestra = RiPre.My.MyProject.Forms.Form42
            finestra.Show()
            finestra.TextBox1.Text = "sei"
            finestra.Button1.PerformClick()
            ' A non-numeric hour count gives one message. OreDaSuperare keeps "6", the value the
            ' table already held.
            Assert.Single(amb.Messaggi)
            Assert.Equal("6", amb.Righe("SELECT OreDaSuperare FROM ImpBuoni")(0)(0))
            ' Dropping the default instance gives the next test a new Form42 with no leftover
            ' text.
            RiPre.My.MyProject.Forms.Form42 = Nothing
        End Using
    End Sub

    <Fact>
    Public Sub IlRiepilogoBuoniPastoSommaIBuoniDelMeseEliStampa()
        Using amb As New Ambiente()
            Dim principale = Avvia(amb)
            ' Vouchers are counted only for employees of the company chosen at start, so employee
            ' 3, in "altra", is excluded.
            Dim azienda As String = principale.pivaSel
            amb.Esegui("INSERT INTO Dipendenti (ID, Cognome, Nome, Azienda, BuoniPasto) VALUES " _
                & "(1, 'Rossi', 'Mario', '" & azienda & "', 'Si'), (2, 'Bianchi', 'Anna', '" & azienda & "', 'No'), (3, 'Verdi', 'Luca', 'altra', 'Si')")
            ' Trace for March 2024: Rossi has 1 + 1 + 0 = 2, and his April row is excluded.
            ' Bianchi has BuoniPasto "No", and Verdi belongs to another company, so only one row,
            ' with 2, is expected.
            amb.Esegui("INSERT INTO Cartellino (CodDip, Anno, Mese, Giorno, BuoniPasto) VALUES " _
                & "(1, 2024, 3, 1, 1), (1, 2024, 3, 2, 1), (1, 2024, 3, 4, 0), (1, 2024, 4, 1, 1), (2, 2024, 3, 1, 1), (3, 2024, 3, 1, 1)")
            Dim finestra = RiPre.My.MyProject.Forms.Form43
            finestra.Show()
            finestra.ComboBox2.Text = "2024"
            finestra.ComboBox3.Text = "03"
            ' aggiorna is called directly so the grid reflects the year and month just set.
            finestra.aggiorna()
            Assert.Equal(1, finestra.DataGridView1.RowCount)
            Assert.Equal("Rossi Mario", finestra.DataGridView1.Rows(0).Cells(1).Value)
            ' The count is compared as 2L, a Long, as the query returns it.
            Assert.Equal(2L, finestra.DataGridView1.Rows(0).Cells(2).Value)

            finestra.Button1.PerformClick()
            Dim stampa = RiPre.My.MyProject.Forms.SampleForm
            Assert.Equal("Riepilogo buoni pasto 03/2024", stampa.TextBox2.Text)
            ' When AllowUserToAddRows is on, the grid's extra new-row line is not counted.
            Assert.Equal(1, stampa.dataGridView.RowCount - If(stampa.dataGridView.AllowUserToAddRows, 1, 0))
            Assert.Equal("Rossi Mario", stampa.dataGridView.Rows(0).Cells(1).Value)
            RiPre.My.MyProject.Forms.SampleForm = Nothing
            RiPre.My.MyProject.Forms.Form43 = Nothing
        End Using
    End Sub

    <Fact>
    Public Sub LIDAccountInOutSalvatoELettoAlProssimoAvvio()
        Using amb As New Ambiente()
            Avvia(amb)
            Dim finestra = RiPre.My.MyProject.Forms.Form36
            finestra.Show()
            finestra.TextBox1.Text = "AZ-0042"
            finestra.Button1.PerformClick()
            Assert.Equal("AZ-0042", Avvia(amb).InOutID)
        End Using
    End Sub

    <Fact>
    Public Sub IlNuovoPercorsoDatabaseVieneApertoAlProssimoAvvio()
        Using amb As New Ambiente()
            Dim altro = Path.Combine(amb.Cartella, "Altro", "Presenze.s3db")
            Directory.CreateDirectory(Path.GetDirectoryName(altro))
            ' Aggiorna runs the Presenze.sql script against the new file, so the second database
            ' has the same tables.
            RiPre.GestioneDB.Aggiorna(File.ReadAllText(Path.Combine(Application.StartupPath, "Presenze.sql")), altro)
            ' db.txt holds the chosen database path. Finally deletes it, so later starts go back
            ' to the default path.
            Dim dbtxt = Path.Combine(Application.StartupPath, "db.txt")
            Try
                Avvia(amb)
                Dim finestra = RiPre.My.MyProject.Forms.Form46
                finestra.Show()
                Assert.Equal(amb.Database, finestra.TextBox1.Text)
                finestra.TextBox1.Text = altro
                finestra.Button2.PerformClick()
                ' Saving the new path shows one message.
                Assert.Single(amb.Messaggi)
                ' The next start opens the database named in db.txt.
                Assert.Equal(altro, Avvia(amb).PercorsoDatabase)
            Finally
                File.Delete(dbtxt)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub LaCartellaGiorniPresenzeSalvataELettaAlProssimoAvvio()
        Using amb As New Ambiente()
            Dim cartella = Path.Combine(amb.Cartella, "GiorniPresenze")
            ' Percorso.txt holds the day-files folder, and Finally deletes it for the same reason
            ' as db.txt.
            Dim percorsotxt = Path.Combine(Application.StartupPath, "Percorso.txt")
            Try
                Avvia(amb)
                Dim finestra = RiPre.My.MyProject.Forms.Form33
                finestra.Show()
                finestra.TextBox1.Text = cartella
                finestra.Button2.PerformClick()
                Assert.Equal(cartella, Avvia(amb).PercorsoGP)
            Finally
                File.Delete(percorsotxt)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub GliOrariVariabiliSalvatiSonoLettiDaOrarioMensile()
        Using amb As New Ambiente()
            Dim principale = Avvia(amb)
            Dim finestra = RiPre.My.MyProject.Forms.Form48
            finestra.Show()
            finestra.ComboBox1.Text = "Turno A"
            finestra.ComboBox2.Text = "2024"
            finestra.ComboBox3.Text = "03"
            ' Day 1 is saved twice: the import reads a day only when it has a single row.
            For Each fine In {"16:00", "17:00"}
                finestra.TextBox1.Text = "1"
                finestra.MaskedTextBox1.Text = "07:30"
                finestra.MaskedTextBox2.Text = "12:00"
                finestra.MaskedTextBox3.Text = "13:00"
                ' Day 1's second save ends at 17:00.
                finestra.MaskedTextBox4.Text = fine
                finestra.Button1.PerformClick()
            Next
            ' Day 2 has one shift: the empty afternoon boxes must not break the reading.
            finestra.TextBox1.Text = "2"
            ' MaskedTextBox1 keeps "07:30" from the loop, so day 2 runs 07:30 to 14:00.
            finestra.MaskedTextBox2.Text = "14:00"
            finestra.MaskedTextBox3.Text = ""
            finestra.MaskedTextBox4.Text = ""
            finestra.Button1.PerformClick()
            Assert.Empty(amb.Messaggi)
            ' A single row for day 1, so the second save replaced the first.
            Assert.Equal(1, amb.Righe("SELECT * FROM OrariMensili WHERE Giorno = 1").Count)
            ' 1 March 2024 was a Friday, stored as "Ve".
            Assert.Equal("Ve", amb.Righe("SELECT G_Set FROM OrariMensili WHERE Giorno = 1")(0)(0))

            principale.ComboBox2.Text = "2024"
            principale.ComboBox3.Text = "03"
            principale.OrarioMensile("Turno A")
            ' OrarioMensile fills the private field Mensile, indexed by day, so it is read through
            ' reflection.
            Dim mensile = CType(GetType(RiPre.Form1).GetField("Mensile", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(principale), String(,))
            ' The second save wins. 07:30 to 12:00 is 4.5 hours and 13:00 to 17:00 is 4, so "8,5"
            ' in total, written with a comma.
            Assert.Equal({"07:30:00", "12:00:00", "13:00:00", "17:00:00", "8,5"}, {mensile(1, 0), mensile(1, 1), mensile(1, 2), mensile(1, 3), mensile(1, 4)})
            ' One shift of 07:30 to 14:00 gives "6,5", and the afternoon cells stay empty.
            Assert.Equal({"07:30:00", "14:00:00", "", "", "6,5"}, {mensile(2, 0), mensile(2, 1), mensile(2, 2), mensile(2, 3), mensile(2, 4)})
            RiPre.My.MyProject.Forms.Form48 = Nothing
        End Using
    End Sub

    <Fact>
    Public Sub GliOrariAutomaticiSonoSalvatiNellaTabella()
        Using amb As New Ambiente()
            Avvia(amb)
            Dim finestra = RiPre.My.MyProject.Forms.Form51
            finestra.Show()
            finestra.MaskedTextBox1.Text = "08:00"
            finestra.MaskedTextBox2.Text = "12:00"
            finestra.CheckBox1.Checked = True
            ' CheckBox1 and CheckBox5 mark Monday and Friday, as the expected "x", "", "x" for Lu,
            ' Ma and Ve show.
            finestra.CheckBox5.Checked = True
            finestra.TextBox2.Text = "A"
            finestra.Button3.PerformClick()
            Assert.Empty(amb.Messaggi)
            ' time() gives the stored start and end as hh:mm:ss. inizio2 was never filled, so it
            ' is NULL.
            Dim riga = amb.Righe("SELECT time(inizio1), time(fine1), inizio2, Lu, Ma, Ve, Car FROM OrariAutomatici")(0)
            Assert.Equal({"08:00:00", "12:00:00"}, {riga(0), riga(1)})
            Assert.True(IsDBNull(riga(2)))
            Assert.Equal({"x", "", "x", "A"}, {riga(3), riga(4), riga(5), riga(6)})
            Assert.Equal(1, finestra.DataGridView1.RowCount)
            RiPre.My.MyProject.Forms.Form51 = Nothing
        End Using
    End Sub

    <Fact>
    Public Sub IDatiSkebbySalvatiSonoLettiAlProssimoAvvio()
        Using amb As New Ambiente()
            Dim skebby = Path.Combine(Application.StartupPath, "skebby.txt")
            Try
                Dim principale = Avvia(amb)
                principale.DatiSkebbyToolStripMenuItem.PerformClick()
                Dim finestra = RiPre.My.MyProject.Forms.Form97
                finestra.TextBox1.Text = "utente"
                finestra.TextBox2.Text = "segreta"
                finestra.TextBox3.Text = "18:30"
                finestra.Button1.PerformClick()
                ' skebby.txt holds the user, the password and the time, one per line, and the open
                ' window's field takes the password at once.
                Assert.Equal({"utente", "segreta", "18:30"}, File.ReadAllLines(skebby))
                Assert.Equal("segreta", principale.passwordskebby)
                ' A new start reads the file back into Form97.
                Avvia(amb).DatiSkebbyToolStripMenuItem.PerformClick()
                Assert.Equal("18:30", RiPre.My.MyProject.Forms.Form97.TextBox3.Text)
                RiPre.My.MyProject.Forms.Form97 = Nothing
            Finally
                File.Delete(skebby)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub IlBackupAutomaticoSiFaAllAvvioNellaCartellaScelta()
        Using amb As New Ambiente()
            Dim autobackup = Path.Combine(Application.StartupPath, "autobackup.txt")
            Try
                Avvia(amb).AutoBackuoDBToolStripMenuItem.PerformClick()
                amb.Scegli(amb.Cartella)
                RiPre.My.MyProject.Forms.Form84.Button1.PerformClick()
                Dim copia = Path.Combine(amb.Cartella, "BackupRiPre" & Today.ToString("yyyy-MM-dd"))
                ' Saving the choice makes no copy yet: the backup is made at the next start.
                Assert.False(Directory.Exists(copia))
                Avvia(amb)
                ' The start created a folder named BackupRiPre plus today's date, holding the
                ' database and Impostazioni.txt.
                Assert.True(File.Exists(Path.Combine(copia, "Presenze.s3db")))
                Assert.True(File.Exists(Path.Combine(copia, "Impostazioni.txt")))
                RiPre.My.MyProject.Forms.Form84 = Nothing
            Finally
                ' autobackup.txt is deleted, so later starts make no backup.
                File.Delete(autobackup)
            End Try
        End Using
    End Sub

End Class
