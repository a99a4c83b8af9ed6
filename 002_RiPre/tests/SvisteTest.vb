Imports System.Reflection

''' <summary>
''' Jobs of several windows, each run on data that shows a wrong index, column, date format or
''' answer in it.
''' </summary>
Public Class SvisteTest
    Implements IDisposable

    Private Const Piva As String = "01234567890"

    ' The main window's Load writes Op.txt and Archivio.s3db beside the tests.
    Public Sub Dispose() Implements IDisposable.Dispose
        RiPre.My.MyProject.Forms.Form8 = Nothing
        RiPre.My.MyProject.Forms.Form10 = Nothing
        RiPre.My.MyProject.Forms.Form14 = Nothing
        RiPre.My.MyProject.Forms.Form20 = Nothing
        RiPre.My.MyProject.Forms.Form28 = Nothing
        RiPre.My.MyProject.Forms.Form70 = Nothing
        RiPre.My.MyProject.Forms.Form78 = Nothing
        File.Delete(Path.Combine(Application.StartupPath, "Op.txt"))
        File.Delete(Path.Combine(Application.StartupPath, "Archivio.s3db"))
    End Sub

    ' The main window with the company chosen in its list.
    Private Function Avvia(ByVal amb As Ambiente) As RiPre.Form1
        amb.Esegui("INSERT INTO Aziende (PartitaIva, Denominazione) VALUES ('" & Piva & "', 'Rossi Srl')")
        Dim principale = amb.Principale()
        principale.ComboBox1.SelectedItem = "Rossi Srl"
        Assert.Equal(Piva, principale.pivaSel)
        Return principale
    End Function

    Private Shared Sub Imposta(ByVal principale As RiPre.Form1, ByVal campo As String, ByVal valore As Object)
        GetType(RiPre.Form1).GetField(campo, BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(principale, valore)
    End Sub

    ''' <summary>
    ''' Carrying the residuals into the new period: the new Totali row keeps the employee's name.
    ''' </summary>
    <Fact>
    Public Sub RiportaResiduiScriveIlNominativoNelNuovoAnno()
        Using amb As New Ambiente()
            Dim principale = Avvia(amb)
            amb.Esegui("INSERT INTO Totali (CodiceAzienda, CodDip, CognomeNome, Anno, Descrizione, Totale, TotDisponibile, TotResiduo) " _
                & "VALUES ('" & Piva & "', '1', 'Rossi Mario', '2023', 'Ferie', '10', '20', '10')")
            principale.ComboBox2.Text = "2024"
            principale.ComboBox3.Text = "01"
            Premi(principale.Button4)
            Dim riga = amb.Righe("SELECT CognomeNome, TotDisponibile, TotResiduo FROM Totali WHERE Anno = '2024'")(0)
            Assert.Equal({"Rossi Mario", "10", "10"}, riga.ItemArray.Select(Function(v) v.ToString).ToArray)
        End Using
    End Sub

    ''' <summary>
    ''' Saving an employee removes the absences before the hiring day in the hiring year only.
    ''' </summary>
    <Fact>
    Public Sub SalvaLavoratoreTogliLeAssenzePrimaDellAssunzioneSoloDiQuellAnno()
        Using amb As New Ambiente()
            Avvia(amb)
            Dim f = RiPre.My.MyProject.Forms.Form8
            f.Show()
            Application.DoEvents()
            f.Button1.PerformClick()
            f.TextBox2.Text = "Rossi"
            f.TextBox3.Text = "Mario"
            f.DateTimePicker1.Value = New Date(2024, 3, 4)
            amb.Esegui("INSERT INTO AssenzeGiorni (CodDip, Anno, Mese, Giorno, Causale, Ore) VALUES " _
                & "(" & f.TextBox1.Text & ", 2024, 3, 2, 'Ferie', 8), (" & f.TextBox1.Text & ", 2023, 3, 2, 'Ferie', 8)")
            f.Button3.PerformClick()
            Dim righe = amb.Righe("SELECT Anno FROM AssenzeGiorni")
            Assert.Equal(1, righe.Count)
            Assert.Equal(2023L, righe(0)(0))
        End Using
    End Sub

    ''' <summary>
    ''' The day recalculation on a holiday of the month shown: no hours are expected, so the
    ''' worked hours are not ordinary.
    ''' </summary>
    <Fact>
    Public Sub RicalcoloDelGiornoRiconosceIlFestivoDelMeseMostrato()
        Using amb As New Ambiente()
            Dim principale = Avvia(amb)
            amb.Esegui("INSERT INTO OrariLavoro (ID, inizio1, fine1, inizio2, fine2, Lu, Ma, Me, Gi, Ve, Sa, Do) VALUES " _
                & "(1, '30/12/1899 08:00:00', '30/12/1899 12:00:00', '30/12/1899 13:00:00', '30/12/1899 17:00:00', 'x', 'x', 'x', 'x', 'x', 'x', 'x')")
            amb.Esegui("INSERT INTO Festivi (Giorno, Mese) VALUES (25, 4)")
            principale.ComboBox2.Text = "2024"
            principale.ComboBox3.Text = "04"
            principale.ComboBox6.Text = "25"
            Imposta(principale, "codiceOrariogg", "1")
            principale.cerchiamoilgiorno()
            principale.MaskedTextBox1.Text = "08:00"
            principale.MaskedTextBox2.Text = "12:00"
            principale.MaskedTextBox3.Text = "13:00"
            principale.MaskedTextBox4.Text = "17:00"
            principale.Ricalcolagg()
            Assert.Equal({"0", "8"}, {principale.TextBox8.Text, principale.TextBox9.Text})
        End Using
    End Sub

    ''' <summary>
    ''' The day recalculation on an ordinary April week: a monthly row that moves only the second
    ''' entry leaves the next day on the weekly times, and a schedule with 40 weekly hours keeps an
    ''' 8-hour Monday ordinary.
    ''' </summary>
    <Fact>
    Public Sub RicalcoloDelGiornoTieneLOrarioDellaSettimana()
        Using amb As New Ambiente()
            Dim principale = Avvia(amb)
            amb.Esegui("INSERT INTO OrariLavoro (ID, inizio1, fine1, inizio2, fine2, Lu, Ma, Me, Gi, Ve, Sa, Do) VALUES " _
                & "(1, '30/12/1899 08:00:00', '30/12/1899 12:00:00', '30/12/1899 13:00:00', '30/12/1899 17:00:00', 'x', 'x', 'x', 'x', 'x', 'x', 'x')")
            principale.ComboBox2.Text = "2024"
            principale.ComboBox3.Text = "04"
            Imposta(principale, "codiceOrariogg", "1")
            principale.cerchiamoilgiorno()
            Imposta(principale, "codmensilegg", "M")
            Dim mensile = CType(GetType(RiPre.Form1).GetField("Mensilegg", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(principale), String(,))
            mensile(1, 0) = "08:00:00"
            mensile(1, 2) = "14:00:00"
            mensile(1, 4) = "8"
            For Each giorno In {"1", "2"}
                principale.ComboBox6.Text = giorno
                principale.MaskedTextBox1.Text = "08:00"
                principale.MaskedTextBox2.Text = "12:00"
                principale.MaskedTextBox3.Text = If(giorno = "1", "14:00", "13:00")
                principale.MaskedTextBox4.Text = If(giorno = "1", "18:00", "17:00")
                principale.Ricalcolagg()
            Next
            Assert.Equal({"13:00", "8"}, {principale.MaskedTextBox3.Text, principale.TextBox8.Text})
            amb.Esegui("UPDATE OrariLavoro SET TotSett = 40")
            Imposta(principale, "codmensilegg", "")
            principale.cerchiamoilgiorno()
            principale.ComboBox6.Text = "1"
            principale.Ricalcolagg()
            Assert.Equal({"8", "0"}, {principale.TextBox8.Text, principale.TextBox9.Text})
        End Using
    End Sub

    ''' <summary>
    ''' A double click on a row of the site hours opens that employee's timecard.
    ''' </summary>
    <Fact>
    Public Sub DoppioClicSulleOreDelleSediApreIlCartellinoDelLavoratore()
        Using amb As New Ambiente()
            Dim principale = Avvia(amb)
            amb.Esegui("INSERT INTO Dipendenti (ID, Cognome, Nome, Azienda) VALUES (7, 'Rossi', 'Mario', '" & Piva & "')")
            amb.Esegui("INSERT INTO SediMensili (Nominativo, Anno, Mese, Sede, Descrizione, TotaleOre) VALUES ('Rossi Mario', '2024', '03', 'Nord', 'Ordinarie', 8)")
            principale.ComboBox2.Text = "2024"
            principale.ComboBox3.Text = "03"
            Premi(principale.Button24)
            Dim griglia = principale.DataGridView8
            Assert.Equal(1, griglia.Rows.Count)
            griglia.ClearSelection()
            griglia.Rows(0).Selected = True
            GetType(Control).GetMethod("OnDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(griglia, New Object() {EventArgs.Empty})
            Application.DoEvents()
            Assert.Equal("7", RiPre.My.MyProject.Forms.Form10.TextBox17.Text)
        End Using
    End Sub

    ''' <summary>
    ''' Editing the yearly totals after choosing another absence type: the new total goes into
    ''' that type's row and the first type's row stays as it was.
    ''' </summary>
    <Fact>
    Public Sub ModificaTotaliDiUnAltraAssenzaScriveLaSuaRiga()
        Using amb As New Ambiente()
            Dim principale = Avvia(amb)
            amb.Esegui("INSERT INTO Assenze (ID, Descrizione, TotDisponibile) VALUES ('FE', 'Ferie', '160'), ('PE', 'Permesso', '40')")
            amb.Esegui("INSERT INTO Totali (CodiceAzienda, CodDip, CognomeNome, Anno, Descrizione, Totale, TotDisponibile, TotResiduo) VALUES " _
                & "('" & Piva & "', '1', 'Rossi Mario', '2024', 'Ferie', '5', '20', '15'), ('" & Piva & "', '1', 'Rossi Mario', '2024', 'Permesso', '2', '10', '8')")
            principale.ComboBox2.Text = "2024"
            principale.aggiornatotali()
            Assert.Equal(2, principale.DataGridView5.Rows.Count)
            Dim griglia = principale.DataGridView5
            Dim ferie = Enumerable.Range(0, griglia.Rows.Count).First(Function(r) CStr(griglia.Rows(r).Cells(5).Value) = "Ferie")
            griglia.ClearSelection()
            griglia.Rows(ferie).Selected = True
            Premi(principale.Button7)
            Dim f = RiPre.My.MyProject.Forms.Form20
            f.TextBox3.SelectedItem = "Permesso"
            Assert.Equal("10", f.TextBox4.Text)
            f.TextBox4.Text = "12"
            f.Button3.PerformClick()
            Dim righe = amb.Righe("SELECT Descrizione, TotDisponibile, TotResiduo FROM Totali ORDER BY Descrizione")
            Assert.Equal({"Ferie", "20", "15"}, righe(0).ItemArray.Select(Function(v) v.ToString).ToArray)
            Assert.Equal({"Permesso", "12", "10"}, righe(1).ItemArray.Select(Function(v) v.ToString).ToArray)
        End Using
    End Sub

    ''' <summary>
    ''' A second absence added on the same day goes into the timecard's second absence columns and
    ''' the first one stays.
    ''' </summary>
    <Fact>
    Public Sub AssenzaSingolaAggiuntaNelloStessoGiornoTieneLaPrima()
        Using amb As New Ambiente()
            Dim principale = Avvia(amb)
            amb.Esegui("INSERT INTO OrariLavoro (ID, inizio1, fine1, inizio2, fine2, Lu, Ma, Me, Gi, Ve, Sa, Do) VALUES " _
                & "(1, '08:00', '12:00', '13:00', '17:00', 'x', 'x', 'x', 'x', 'x', '', '')")
            amb.Esegui("INSERT INTO Assenze (ID, Descrizione, TotDisponibile) VALUES ('FE', 'Ferie', '160'), ('PE', 'Permesso', '40')")
            principale.InserimentoAssenzaSingolaToolStripMenuItem.PerformClick()
            Dim f = RiPre.My.MyProject.Forms.Form14
            ' As the employees window hands them over.
            f.TextBox4.Text = "1"
            f.TextBox5.Text = "1"
            For Each assenza In {"Ferie|2", "Permesso|3"}
                f.TextBox1.Text = "4"
                f.ComboBox4.Text = "03"
                f.ComboBox1.Text = "03"
                f.ComboBox5.Text = "2024"
                f.ComboBox2.Text = "2024"
                f.ComboBox3.Text = assenza.Split("|"c)(0)
                f.TextBox2.Text = assenza.Split("|"c)(1)
                ' Yes to "insert?", then No to "an absence exists: modify it?", which adds one.
                amb.Rispondi = Function(m) If(m.StartsWith("Esiste già un'assenza"), DialogResult.No, DialogResult.Yes)
                f.Button3.PerformClick()
            Next
            Assert.Contains(amb.Messaggi, Function(m) m.StartsWith("Esiste già un'assenza"))
            Assert.Equal(2, amb.Righe("SELECT * FROM AssenzeGiorni WHERE Anno = 2024 AND Mese = 3 AND Giorno = 4").Count)
            Dim riga = amb.Righe("SELECT Assenza1, OreAss1, Assenza2, OreAss2 FROM Cartellino WHERE CodDip = 1 AND Anno = 2024 AND Mese = 3 AND Giorno = 4")(0)
            Assert.Equal({"Ferie", "2", "Permesso", "3"}, riga.ItemArray.Select(Function(v) v.ToString).ToArray)
        End Using
    End Sub

    ''' <summary>
    ''' Loading the site hours of the month: a site whose name has a space keeps its hours and
    ''' shows them under the name the sites list gives. The month's site details take them, and
    ''' a failure while rebuilding the details is shown.
    ''' </summary>
    <Fact>
    Public Sub CaricamentoOreSediTieneLeSediConSpaziNelNome()
        Using amb As New Ambiente()
            Dim principale = Avvia(amb)
            amb.Esegui("CREATE TABLE [TimbraturaPersonalizzataSedeCalnorix] ([ID] INTEGER  PRIMARY KEY AUTOINCREMENT NOT NULL, [Sede] varChar(200) null)")
            amb.Esegui("INSERT INTO Dipendenti (ID, Cognome, Nome, Azienda) VALUES (1, 'Rossi', 'Mario', '" & Piva & "')")
            amb.Esegui("INSERT INTO Location (Codice, Nominativo, Data, Ora, IO, Descrizione) VALUES ('100', 'Rossi Mario', '05/03/2024', '08:00', 'E', 'Sede Nord')")
            amb.Esegui("INSERT INTO Cartellino (CodDip, Anno, Mese, Giorno, entrata1, uscita1, Ordinarie, Loc1) VALUES (1, 2024, 3, 5, '08:00', '16:00', 8, 'Sede Nord')")
            principale.ComboBox2.Text = "2024"
            principale.ComboBox3.Text = "03"
            principale.caricasedicalnorix("")
            Premi(principale.Button24)
            Dim griglia = principale.DataGridView8
            Assert.Equal(1, griglia.Rows.Count)
            Assert.Equal("Sede Nord", griglia.Rows(0).Cells("Sede").Value)
            Assert.Equal("8", griglia.Rows(0).Cells("Totale Ore").Value.ToString)
            Premi(principale.Button25)
            Assert.Equal("8", amb.Righe("SELECT TotaleOre FROM DettaglioSediMensili WHERE Sede = 'Sede Nord' AND Descrizione = 'Ordinarie'")(0)(0).ToString)
            amb.Esegui("CREATE TRIGGER blocca BEFORE INSERT ON DettaglioSediMensili BEGIN SELECT RAISE(ABORT, 'bloccato'); END")
            Premi(principale.Button25)
            Assert.Contains(amb.Messaggi, Function(m) m.Contains("bloccato"))
        End Using
    End Sub

    ''' <summary>
    ''' The export to the payroll programs: the header's period ends on the last day of the month
    ''' (31 for March) in both layouts.
    ''' </summary>
    <Fact>
    Public Sub EsportazioneMetteLUltimoGiornoDelMeseNellIntestazione()
        Using amb As New Ambiente()
            Dim principale = Avvia(amb)
            amb.Esegui("INSERT INTO Dipendenti (ID, Cognome, Nome, Livello, CodiceOrario, Azienda) VALUES (1, 'Rossi', 'Mario', 3, 1, '" & Piva & "')")
            principale.ComboBox2.Text = "2024"
            principale.ComboBox3.Text = "03"
            Dim file = Path.Combine(amb.Cartella, "export.txt")
            For Each tracciato In {"skill", "teamsystem"}
                Dim f = RiPre.My.MyProject.Forms.Form28
                f.TextBox1.Text = file
                f.Show()
                f.DataGridView1.DataSource = amb.Righe("SELECT * FROM Dipendenti")(0).Table
                f.DataGridView1.Rows(0).Selected = True
                If tracciato = "skill" Then f.opzioneskill() Else f.opzioneteamsystemstandard()
                ' Header: code 4, channel 2, code 9, surname 34, name 34, then start and end of
                ' the period as ddMMyy.
                Assert.Equal("010324310324", IO.File.ReadAllText(file).Substring(83, 12))
            Next
        End Using
    End Sub

    ''' <summary>
    ''' The period view lists the timecard days from the start day to the end day: within one
    ''' month, and, filtered by site, across the new year up to a day of January.
    ''' </summary>
    <Fact>
    Public Sub VisualizzazionePeriodoElencaIGiorniDalPrimoAllUltimo()
        Using amb As New Ambiente()
            Dim principale = Avvia(amb)
            amb.Esegui("INSERT INTO Dipendenti (ID, Cognome, Nome, Azienda) VALUES (1, 'Rossi', 'Mario', '" & Piva & "')")
            amb.Esegui("INSERT INTO Location (Codice, Nominativo, Data, Ora, IO, Descrizione) VALUES ('100', 'Rossi Mario', '20/12/2024', '08:00', 'E', 'Nord'), ('100', 'Rossi Mario', '10/03/2024', '08:00', 'E', 'Sud')")
            amb.Esegui("INSERT INTO Cartellino (CodDip, Anno, Mese, Giorno, entrata1, uscita1, Ordinarie, Loc1) VALUES " _
                & "(1, 2024, 3, 10, '08:00', '16:00', 8, ''), (1, 2024, 3, 16, '08:00', '16:00', 8, ''), " _
                & "(1, 2024, 12, 20, '08:00', '16:00', 8, 'Nord'), (1, 2025, 1, 5, '08:00', '16:00', 8, 'Nord'), (1, 2025, 1, 20, '08:00', '16:00', 8, 'Nord')")
            principale.ComboBox2.Text = "2024"
            principale.ComboBox3.Text = "12"
            principale.caricasedicombowill()
            ' Only the sites of December are listed, not the one of 10 March.
            Assert.Equal({"Tutti", "Nord"}, principale.ComboBox10.Items.Cast(Of String)().ToArray())
            Dim f = RiPre.My.MyProject.Forms.Form78
            f.Show()
            f.MaskedTextBox3.Text = "15/03/2024"
            f.MaskedTextBox4.Text = "20/03/2024"
            f.Button11.PerformClick()
            Assert.Equal({"16"}, Giorni(f.DataGridView7))

            f.ComboBox10.SelectedItem = "Nord"
            f.MaskedTextBox3.Text = "15/12/2024"
            f.MaskedTextBox4.Text = "10/01/2025"
            f.Button11.PerformClick()
            Assert.Equal({"20/12/2024", "5/1/2025"}, Giorni(f.DataGridView7, True))
        End Using
    End Sub

    Private Shared Function Giorni(ByVal griglia As DataGridView, Optional ByVal conData As Boolean = False) As String()
        Dim elenco As New List(Of String)
        For r = 0 To griglia.Rows.Count - 1
            Dim riga = griglia.Rows(r)
            elenco.Add(If(conData, riga.Cells("Giorno").Value & "/" & riga.Cells("Mese").Value & "/" & riga.Cells("Anno").Value, CStr(riga.Cells("Giorno").Value)))
        Next
        Return elenco.ToArray
    End Function

    ''' <summary>
    ''' The report by site gives one row per employee with the month's hours of each site.
    ''' </summary>
    <Fact>
    Public Sub ReportDivisoPerSedeDaUnaRigaPerLavoratore()
        Using amb As New Ambiente()
            Dim principale = Avvia(amb)
            amb.Esegui("INSERT INTO Dipendenti (ID, Cognome, Nome, Azienda) VALUES (1, 'Rossi', 'Mario', '" & Piva & "')")
            amb.Esegui("INSERT INTO Cartellino (CodDip, Anno, Mese, Giorno, entrata1, uscita1, Ordinarie, Straordinarie, Loc1) VALUES " _
                & "(1, 2024, 3, 4, '08:00', '16:00', 8, 0, 'Nord'), (1, 2024, 3, 5, '08:00', '14:00', 6, 1, 'Nord')")
            principale.ComboBox2.Text = "2024"
            principale.ComboBox3.Text = "03"
            Dim f = RiPre.My.MyProject.Forms.Form70
            f.Show()
            f.Button1.PerformClick()
            Assert.Equal(1, f.DataGridView1.Rows.Count)
            Assert.Equal("Rossi Mario", f.DataGridView1.Rows(0).Cells("Nominativo").Value)
            Assert.Equal("15", f.DataGridView1.Rows(0).Cells("NORD").Value)
        End Using
    End Sub

End Class
