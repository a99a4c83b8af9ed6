Imports System.Reflection

''' <summary>
''' The employees window (Form8) opened as the menu opens it, with the company chosen in the main
''' window, and driven through its own controls.
''' </summary>
Public Class LavoratoriTest
    Implements IDisposable

    ''' <summary>
    ''' The same VAT number is the Aziende row, the company chosen in the main window, and the
    ''' Azienda expected on every saved employee.
    ''' </summary>
    Private Const Piva As String = "01234567890"

    ' The main window's Load brings Dipendenti to its 70 columns and creates Scadenze, Allegati
    ' and CategorieScadenze; then the company is chosen and Form8 is opened.
    Private Function Apri(ByVal amb As Ambiente) As RiPre.Form8
        amb.Esegui("INSERT INTO Aziende (PartitaIva, Denominazione) VALUES ('" & Piva & "', 'Rossi Srl')")
        Dim principale = RiPre.My.MyProject.Forms.Form1
        principale.Show()
        Application.DoEvents()
        ' pivaSel is set after Load has run, so it is the company Form8 reads when it opens.
        principale.pivaSel = Piva
        ' An empty connection string keeps the InOut server named in the code out of the tests
        ' (Elimina calls cancelladaalertskebby, which would try to reach it).
        principale.stringacon = ""
        Dim f = RiPre.My.MyProject.Forms.Form8
        ' Show runs Form8's Load with the company chosen and no connection string.
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ' The windows are closed and what the program wrote beside the tests is removed: Op.txt and
    ' Archivio.s3db (main window's Load) and the Allegati folder (Button8).
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Assigning Nothing to these default instances disposes them, so each test opens fresh
        ' windows. Form95 and SampleForm are opened by some of the tests.
        RiPre.My.MyProject.Forms.Form8 = Nothing
        RiPre.My.MyProject.Forms.Form95 = Nothing
        RiPre.My.MyProject.Forms.SampleForm = Nothing
        File.Delete(Path.Combine(Application.StartupPath, "Op.txt"))
        File.Delete(Path.Combine(Application.StartupPath, "Archivio.s3db"))
        ' The existence check is needed because Directory.Delete throws on a missing folder;
        ' File.Delete does not throw on a missing file.
        If Directory.Exists(Path.Combine(Application.StartupPath, "Allegati")) Then Directory.Delete(Path.Combine(Application.StartupPath, "Allegati"), True)
    End Sub

    ' A DataGridView has no PerformClick: its Click event is raised as a mouse click raises it.
    Private Sub Clic(ByVal griglia As DataGridView, ByVal riga As Integer)
        ' Clearing first leaves only the requested row selected, which is the row the Click
        ' handlers read.
        griglia.ClearSelection()
        griglia.Rows(riga).Selected = True
        ' OnClick is protected on Control, so it is reached through reflection. It raises Click on
        ' the grid's handlers synchronously.
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(griglia, New Object() {EventArgs.Empty})
    End Sub

    Private Sub Aggiungi(ByVal f As RiPre.Form8, ByVal cognome As String, ByVal nome As String)
        ' Button1 prepares a new employee, proposing the next ID and clock code. Button3 then
        ' saves it.
        f.Button1.PerformClick()
        f.TextBox2.Text = cognome
        f.TextBox3.Text = nome
        f.Button3.PerformClick()
    End Sub

    ' With no company chosen the menu's window says so and closes, and the program goes on.
    <Fact>
    Public Sub SenzaAziendaLaFinestraAvvisaESiChiude()
        Using amb As New Ambiente()
            Dim principale = amb.Principale()
            principale.InserimentoModificaDatiToolStripMenuItem.PerformClick()
            ' This allows ten rounds of message processing, about half a second, for the window to
            ' give its notice and close.
            For i = 1 To 10
                Application.DoEvents()
                Threading.Thread.Sleep(50)
            Next
            Assert.Contains("Nessuna azienda selezionata nella finestra principale", amb.Messaggi)
            Assert.False(Application.OpenForms.OfType(Of RiPre.Form8).Any(Function(f) f.Visible))
        End Using
    End Sub

    <Fact>
    Public Sub NuovoESalvaInserisceIlLavoratore()
        Using amb As New Ambiente()
            Dim f = Apri(amb)
            Aggiungi(f, "Bianchi", "Mario")
            ' A single message means the save raised no warning.
            Assert.Equal({"Dati salvati"}, amb.Messaggi)
            Dim righe = amb.Righe("SELECT ID, Cognome, Nome, Azienda, CodRilVir, CodiceOrario FROM Dipendenti")
            Assert.Equal(1, righe.Count)
            Assert.Equal("Bianchi", righe(0)(1))
            Assert.Equal(Piva, righe(0)(3))
            ' The first employee gets clock code 100001.
            Assert.Equal("100001", righe(0)(4))
            Assert.Equal(1, f.DataGridView1.Rows.Count)
            ' After the save the window is ready for the next one.
            Assert.Equal("2", f.TextBox1.Text)
        End Using
    End Sub

    ' Under the clientedemo option the clock code is the highest one plus one; the first one is
    ' 100001, as without the option.
    <Fact>
    Public Sub NuovoInClientedemoNumeraICodiciDalPiuAlto()
        Using amb As New Ambiente()
            ' The option has to be set before Apri, because Form8 proposes the code when it opens
            ' and when Button1 runs.
            amb.Principale().Opzione = "clientedemo"
            Dim f = Apri(amb)
            Assert.Equal("100001", f.TextBox7.Text)
            Aggiungi(f, "Bianchi", "Mario")
            ' With the highest code raised to 100040, the next proposal must be 100041.
            amb.Esegui("UPDATE Dipendenti SET CodRilVir = '100040'")
            f.Button1.PerformClick()
            Assert.Equal("100041", f.TextBox7.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ModificaESalvaAggiornaIlLavoratoreScelto()
        Using amb As New Ambiente()
            Dim f = Apri(amb)
            Aggiungi(f, "Bianchi", "Mario")
            ' Clicking the row loads that employee into the fields. The save below then updates
            ' the row instead of inserting.
            Clic(f.DataGridView1, 0)
            Assert.Equal("Bianchi", f.TextBox2.Text)
            f.TextBox4.Text = "M01"
            f.TextBox10.Text = "mario@example.it"
            f.Button3.PerformClick()
            Assert.Equal({"Dati salvati", "Dati salvati"}, amb.Messaggi)
            Dim righe = amb.Righe("SELECT Matricola, Email, CodRilVir FROM Dipendenti")
            Assert.Equal(1, righe.Count)
            Assert.Equal("M01", righe(0)(0))
            Assert.Equal("mario@example.it", righe(0)(1))
            ' The update leaves the clock code as it was.
            Assert.Equal("100001", righe(0)(2))
        End Using
    End Sub

    <Fact>
    Public Sub UnNuovoLavoratoreConUnCodiceGiaUsatoNonEntra()
        Using amb As New Ambiente()
            Dim f = Apri(amb)
            Aggiungi(f, "Bianchi", "Mario")
            f.Button1.PerformClick()
            f.TextBox2.Text = "Verdi"
            f.TextBox3.Text = "Anna"
            ' This reuses Bianchi's code, so the save must refuse it and no second row must
            ' appear.
            f.TextBox7.Text = "100001"
            f.Button3.PerformClick()
            Assert.StartsWith("Il codice usato per timbrare", amb.Messaggi.Last())
            Assert.Equal(1, amb.Righe("SELECT * FROM Dipendenti").Count)
        End Using
    End Sub

    <Fact>
    Public Sub NascondiDimessiEFiltroRestringonoLElenco()
        Using amb As New Ambiente()
            Dim f = Apri(amb)
            Aggiungi(f, "Bianchi", "Mario")
            Aggiungi(f, "Verdi", "Anna")
            amb.Esegui("UPDATE Dipendenti SET Dimissione = date('2020-01-01') WHERE Cognome = 'Verdi'")
            ' Neri belongs to another company and is not yet dismissed.
            amb.Esegui("INSERT INTO Dipendenti (ID, Cognome, Nome, Azienda, Dimissione) VALUES (9, 'Neri', 'Luca', '99999999999', date('2030-12-31'))")
            f.CheckBox1.Checked = False
            ' Only the chosen company's employees, the dismissed one included.
            Assert.Equal(2, f.DataGridView1.Rows.Count)
            f.CheckBox1.Checked = True
            ' Ticking CheckBox1 drops the employee dismissed in 2020.
            Assert.Equal(1, f.DataGridView1.Rows.Count)
            Assert.Equal("Bianchi", f.DataGridView1.Rows(0).Cells(1).Value)
            f.CheckBox1.Checked = False
            ' TextBox9 narrows the list by text in the surname. With the box unticked, the
            ' dismissed Verdi is still found.
            f.TextBox9.Text = "Ver"
            Assert.Equal(1, f.DataGridView1.Rows.Count)
            Assert.Equal("Verdi", f.DataGridView1.Rows(0).Cells(1).Value)
        End Using
    End Sub

    <Fact>
    Public Sub ScadenzaConCategoriaDiForm95SiAggiungeCambiaRinnovaECancella()
        Using amb As New Ambiente()
            Dim f = Apri(amb)
            Aggiungi(f, "Bianchi", "Mario")
            Clic(f.DataGridView1, 0)
            f.TabControl1.SelectedTab = f.TabPage6
            Application.DoEvents()

            ' Button14 opens the category window. The category saved there must be in ComboBox18
            ' after the window closes.
            f.Button14.PerformClick()
            Dim categorie = RiPre.My.MyProject.Forms.Form95
            Assert.True(categorie.Visible)
            categorie.TextBox2.Text = "Visita medica"
            categorie.Button3.PerformClick()
            categorie.Close()
            Assert.Contains("Visita medica", f.ComboBox18.Items.Cast(Of Object).Select(Function(o) o.ToString))

            f.TextBox30.Text = "Visita annuale"
            f.ComboBox18.Text = "Visita medica"
            f.TextBox57.Text = "30"
            ' DateTimePicker3 is the deadline date (DataScadenza). DateTimePicker6 is the other
            ' date, and both come back when the row is chosen.
            f.DateTimePicker3.Value = New Date(2027, 3, 10)
            f.DateTimePicker6.Value = New Date(2026, 3, 10)
            f.Button10.PerformClick()
            Assert.Equal(1, f.DataGridView3.Rows.Count)

            ' The chosen row fills the fields, and Aggiungi then changes that row.
            Clic(f.DataGridView3, 0)
            Assert.Equal("Visita annuale", f.TextBox30.Text)
            Assert.Equal("Visita medica", f.ComboBox18.Text)
            Assert.Equal(New Date(2027, 3, 10), f.DateTimePicker3.Value.Date)
            Assert.Equal(New Date(2026, 3, 10), f.DateTimePicker6.Value.Date)
            ' TextBox56 holds the chosen deadline's ID, which is kept to check the deletion at the
            ' end.
            Dim id = f.TextBox56.Text
            Assert.NotEqual("", id)
            f.TextBox57.Text = "60"
            f.Button10.PerformClick()
            Dim righe = amb.Righe("SELECT ID, GiorniPreavviso, DataScadenza, CodDip FROM Scadenze")
            Assert.Equal(1, righe.Count)
            ' GiorniPreavviso is read back as text, and CodDip is the employee's clock code.
            Assert.Equal("60", righe(0)(1))
            Assert.Equal("100001", righe(0)(3).ToString)

            ' Rinnova keeps the old deadline and adds the new one with the new date.
            Clic(f.DataGridView3, 0)
            ' After Rinnova, only the date changes; Button10 then adds a second row with the same
            ' description, category and notice days.
            f.Button17.PerformClick()
            f.DateTimePicker3.Value = New Date(2028, 3, 10)
            f.Button10.PerformClick()
            Assert.Equal(2, amb.Righe("SELECT * FROM Scadenze").Count)
            Assert.Equal(1, amb.Righe("SELECT * FROM Scadenze WHERE DataScadenza = '2028-03-10' AND DescrizioneScadenza = 'Visita annuale' AND CategoriaScadenza = 'Visita medica' AND GiorniPreavviso = '60'").Count)

            ' Nuova empties the fields for a new deadline.
            Clic(f.DataGridView3, 0)
            f.Button16.PerformClick()
            Assert.Equal("", f.TextBox30.Text)
            Assert.Equal("", f.TextBox56.Text)

            ' Cancella removes only the chosen one.
            Clic(f.DataGridView3, 0)
            ' Row 0 is the earlier deadline, the one whose ID was kept. Only that row may go.
            f.Button11.PerformClick()
            Assert.Equal(0, amb.Righe("SELECT * FROM Scadenze WHERE ID = " & id).Count)
            Assert.Equal(1, amb.Righe("SELECT * FROM Scadenze WHERE DataScadenza = '2028-03-10'").Count)
            Assert.Equal(1, f.DataGridView3.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub StampaMandaLeScadenzeASampleForm()
        Using amb As New Ambiente()
            Dim f = Apri(amb)
            Aggiungi(f, "Bianchi", "Mario")
            ' CodDip is the employee's clock code, which is how the deadlines are tied to Bianchi.
            amb.Esegui("INSERT INTO Scadenze (CodDip, CognomeNome, DescrizioneScadenza, DataScadenza, CategoriaScadenza, Data) VALUES (100001, 'Bianchi Mario', 'Corso sicurezza', date('2027-05-01'), 'Formazione', date('2026-05-01'))")
            Clic(f.DataGridView1, 0)
            f.TabControl1.SelectedTab = f.TabPage6
            Application.DoEvents()
            ' Button18 sends the deadlines to SampleForm's grid: seven columns, with the
            ' description in column 0 and the category in column 3.
            f.Button18.PerformClick()
            Dim stampa = RiPre.My.MyProject.Forms.SampleForm
            Assert.Equal(7, stampa.dataGridView.ColumnCount)
            Assert.Equal(1, stampa.dataGridView.Rows.Count)
            Assert.Equal("Corso sicurezza", stampa.dataGridView.Rows(0).Cells(0).Value)
            Assert.Equal("Formazione", stampa.dataGridView.Rows(0).Cells(3).Value)
        End Using
    End Sub

    <Fact>
    Public Sub AllegatoSiAggiungeESiCancella()
        Using amb As New Ambiente()
            Dim cartella = Path.Combine(Application.StartupPath, "Allegati")
            Dim f = Apri(amb)
            Aggiungi(f, "Bianchi", "Mario")
            Clic(f.DataGridView1, 0)
            f.TabControl1.SelectedTab = f.TabPage5
            Application.DoEvents()
            Dim origine = Path.Combine(amb.Cartella, "contratto.pdf")
            File.WriteAllText(origine, "contratto")
            f.TextBox27.Text = "contratto.pdf"
            f.TextBox28.Text = "Contratto di lavoro"
            f.TextBox29.Text = origine
            ' Button8 copies the file named in TextBox29 into Allegati, in a folder named after
            ' the employee's surname and name. It stores a row under the clock code with the name
            ' from TextBox27.
            f.Button8.PerformClick()
            Dim copia = Path.Combine(cartella, "Bianchi Mario", "contratto.pdf")
            Assert.True(File.Exists(copia))
            Assert.Equal(1, amb.Righe("SELECT * FROM Allegati WHERE CodDip = 100001 AND Nomefile = 'contratto.pdf'").Count)
            Assert.Equal(1, f.DataGridView2.Rows.Count)

            f.DataGridView2.Rows(0).Selected = True
            ' Button9 removes the selected attachment: the copied file, its row and its grid line.
            f.Button9.PerformClick()
            Assert.False(File.Exists(copia))
            Assert.Equal(0, amb.Righe("SELECT * FROM Allegati").Count)
            Assert.Equal(0, f.DataGridView2.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub EliminaCancellaIlLavoratoreScelto()
        Using amb As New Ambiente()
            Dim f = Apri(amb)
            Aggiungi(f, "Bianchi", "Mario")
            Aggiungi(f, "Verdi", "Anna")
            ' Row 1 is Verdi, the second employee added.
            Clic(f.DataGridView1, 1)
            Assert.Equal("Verdi", f.TextBox2.Text)
            f.Button2.PerformClick()
            ' The confirmation question is asked, and the test expects the deletion to go ahead
            ' after it.
            Assert.Equal("Confermi la cancellazione?", amb.Messaggi.Last())
            Dim righe = amb.Righe("SELECT Cognome FROM Dipendenti")
            Assert.Equal(1, righe.Count)
            Assert.Equal("Bianchi", righe(0)(0))
            Assert.Equal(1, f.DataGridView1.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub PulsantiDiMassaImpostanoDimessiEInForza()
        Using amb As New Ambiente()
            Dim f = Apri(amb)
            ' With the box unticked, the list keeps dismissed employees. Both are still listed
            ' when Button13 runs after Button12 has dated them in the past.
            f.CheckBox1.Checked = False
            Aggiungi(f, "Bianchi", "Mario")
            Aggiungi(f, "Verdi", "Anna")
            f.TabControl1.SelectedTab = f.TabPage4
            Application.DoEvents()
            f.Button12.PerformClick()
            ' Button12 dismisses everyone at 2020-01-01, and Button13 puts everyone back in force
            ' until 2030-12-31.
            Assert.Equal(2, amb.Righe("SELECT * FROM Dipendenti WHERE Dimissione = '2020-01-01'").Count)
            f.Button13.PerformClick()
            Assert.Equal(2, amb.Righe("SELECT * FROM Dipendenti WHERE Dimissione = '2030-12-31'").Count)
        End Using
    End Sub

    <Fact>
    Public Sub ILivelliSalvatiNelMenuLivelliSonoOffertiDalLavoratore()
        Using amb As New Ambiente()
            amb.Principale().LivelliToolStripMenuItem.PerformClick()
            Dim livelli = RiPre.My.MyProject.Forms.Form96
            livelli.Button3.PerformClick()
            ' An empty level is refused with this single message and saves nothing.
            Assert.Equal({"Compilare tutti i campi"}, amb.Messaggi)
            For Each livello In {"3A", "B1"}
                livelli.TextBox2.Text = livello
                livelli.Button3.PerformClick()
            Next
            Clic(livelli.DataGridView1, 1)
            ' Row 1 is B1, so Button2 deletes it and only 3A stays in LivelliAlfanumerici.
            livelli.Button2.PerformClick()
            Assert.Equal("3A", amb.Righe("SELECT Descrizione FROM LivelliAlfanumerici")(0)(0))
            ' The levels window is disposed before Form8 opens and reads the list.
            RiPre.My.MyProject.Forms.Form96 = Nothing
            Assert.Equal({"3A"}, Apri(amb).ComboBox2.Items.Cast(Of Object).Select(Function(o) o.ToString).ToArray)
        End Using
    End Sub

    ' Opening the window turns the old numeric levels into LivelloAlfa ("55" becomes "5S"); a row
    ' whose turn fails keeps its Livello and is turned at the next opening.
    <Fact>
    Public Sub ILivelliNumericiPassanoALivelloAlfaAncheDopoUnErrore()
        Using amb As New Ambiente()
            amb.Principale()
            amb.Esegui("INSERT INTO Dipendenti (ID, Cognome, Nome, Livello, Azienda) VALUES (1, 'Rossi', 'Mario', 55, '" & Piva & "'), (2, 'Verdi', 'Luca', 4, '" & Piva & "');" &
                       "CREATE TRIGGER blocca BEFORE UPDATE OF LivelloAlfa ON Dipendenti WHEN NEW.ID = 2 BEGIN SELECT RAISE(ABORT, 'bloccato'); END")
            Dim f = Apri(amb)
            amb.Esegui("DROP TRIGGER blocca")
            ' Once the trigger is gone, passalivelli runs again as the next opening would. Verdi's
            ' 4 becomes '4', and Rossi's row stays 5S.
            f.passalivelli()
            Dim righe = amb.Righe("SELECT LivelloAlfa FROM Dipendenti ORDER BY ID")
            Assert.Equal({"5S", "4"}, {righe(0)(0), righe(1)(0)})
        End Using
    End Sub

End Class
