''' <summary>
''' The main window's menus and buttons that had no handler.
''' </summary>
Public Class FinestraPrincipaleTest

    <Fact>
    Public Sub IMenuApronoLeLoroFinestre()
        Using amb As New Ambiente()
            ' The main window on March 2024, as the titles in the other tests show.
            Dim principale = ImportazioniTest.Apri(amb)
            principale.AutoBackuoDBToolStripMenuItem.PerformClick()
            Assert.True(RiPre.My.MyProject.Forms.Form84.Visible)
            principale.BancaoreMenu.PerformClick()
            ' The hour bank window takes the year from the main window.
            Assert.Equal("2024", RiPre.My.MyProject.Forms.Form92.ComboBox1.Text)
            principale.TabControl1.SelectedTab = principale.TabPage2
            ' PerformClick raises Click only on a button that can be selected, so its tab is shown
            ' and the button made visible first.
            principale.Button20.Visible = True
            principale.Button20.PerformClick()
            Assert.True(RiPre.My.MyProject.Forms.Form74.Visible)
            principale.EsportazioneINAZToolStripMenuItem.PerformClick()
            ' Both export menus reuse the same Form28 and change only the destination.
            Assert.Equal("INAZ", RiPre.My.MyProject.Forms.Form28.TextBox1.Text)
            principale.EsportazioneRanocchiToolStripMenuItem.PerformClick()
            Assert.Equal("Ranocchi", RiPre.My.MyProject.Forms.Form28.TextBox1.Text)
            ' The windows are closed by name, so the next test does not find them still open.
            For Each f In {"Form84", "Form92", "Form74", "Form28"}
                Application.OpenForms(f).Close()
            Next
        End Using
    End Sub

    <Fact>
    Public Sub IContrattiInScadenzaSonoQuelliDelMese()
        Using amb As New Ambiente()
            Dim principale = ImportazioniTest.Apri(amb)
            ' Every employee gets a leaving date inside March 2024, so the month's list must show
            ' one.
            amb.Esegui("UPDATE Dipendenti SET Dimissione = '2024-03-20'")
            principale.ContrattiInScadenzaToolStripMenuItem.PerformClick()
            Dim riga = principale.DataGridView9.Rows(0)
            Assert.Equal("Rossi Mario", riga.Cells(1).Value)
            Assert.Equal("Fine Contratto", riga.Cells(2).Value)
            Assert.Equal("2024-03-20", riga.Cells(4).Value)
            ' The menu also switches to the tab holding the list.
            Assert.Same(principale.TabPage9, principale.TabControl1.SelectedTab)
        End Using
    End Sub

    <Fact>
    Public Sub LeStampePassanoLeGriglieAllaFinestraDiStampa()
        Using amb As New Ambiente()
            Dim principale = ImportazioniTest.Apri(amb)
            principale.TabControl1.SelectedTab = principale.TabPage2
            principale.Button12.PerformClick()
            Assert.Equal("Riepiloghi 03/2024", RiPre.My.MyProject.Forms.SampleForm.TextBox2.Text)
            ' The print window gets the grid's own DataSource, not a copy, and a title with the
            ' month.
            Assert.Same(principale.DataGridView3.DataSource, RiPre.My.MyProject.Forms.SampleForm.dataGridView.DataSource)
            principale.Button5.PerformClick()
            Assert.Equal("Registro Presenze 03/2024", RiPre.My.MyProject.Forms.SampleForm.TextBox2.Text)
            Assert.Same(principale.DataGridView1.DataSource, RiPre.My.MyProject.Forms.SampleForm.dataGridView.DataSource)
            RiPre.My.MyProject.Forms.SampleForm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub IlRiepilogoSediMostraLeOreDelMesePerSede()
        Using amb As New Ambiente()
            Dim principale = ImportazioniTest.Apri(amb)
            amb.Esegui("INSERT INTO Location (Codice, Nominativo, Data, Ora, IO, Descrizione) VALUES ('000001', 'Rossi Mario', '15/03/2024', '08:00', 'I', 'Sede1')")
            ' Two employees at the same site and of the same kind add up to 8 + 4.5 = 12.5 in the
            ' first row.
            amb.Esegui("INSERT INTO SediMensili (Nominativo, Anno, Mese, Sede, Descrizione, TotaleOre) VALUES ('Rossi Mario', '2024', '03', 'Sede1', 'Ordinarie', 8), ('Bianchi Anna', '2024', '03', 'Sede1', 'Ordinarie', 4.5)")
            principale.TabControl1.SelectedTab = principale.TabPage8
            principale.Button25.Visible = True
            principale.Button25.PerformClick()
            Dim griglia = RiPre.My.MyProject.Forms.Form80.DataGridView1
            Assert.Equal(6, griglia.Rows.Count)
            ' Replace makes the check independent of a decimal comma.
            Assert.Equal({"Sede1", "Ordinarie", "12.5"}, griglia.Rows(0).Cells.Cast(Of DataGridViewCell)().Select(Function(c) c.Value.ToString.Replace(",", ".")).ToArray())
            RiPre.My.MyProject.Forms.Form80.Close()
        End Using
    End Sub

    <Fact>
    Public Sub EsportaCommessePassaLeCommesseDelMeseEDellAziendaAllaFinestraDiStampa()
        Using amb As New Ambiente()
            Dim principale = ImportazioniTest.Apri(amb)
            amb.Esegui("INSERT INTO Commesse (CodDip, CognomeNome, Anno, Mese, Giorno, Descrizione, inizio, fine, TotaleOre) VALUES " _
                       & "(1, 'Rossi Mario', 2024, 3, 4, 'Cantiere A', '08:00', '12:00', 4), (1, 'Rossi Mario', 2024, 4, 2, 'Cantiere B', '08:00', '12:00', 4), " _
                       & "(9, 'Altra Ditta', 2024, 3, 4, 'Cantiere C', '08:00', '12:00', 4)")
            ' Only March 2024 rows are expected: the April row and employee 9's row must be left
            ' out.
            principale.EsportaCommesseToolStripMenuItem.PerformClick()
            Dim stampa = RiPre.My.MyProject.Forms.SampleForm
            Assert.Equal("Commesse 03/2024", stampa.TextBox2.Text)
            Assert.Equal({"Cantiere A"}, CType(stampa.dataGridView.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) r("Descrizione").ToString).ToArray)
            stampa.Close()
        End Using
    End Sub

    <Fact>
    Public Sub CancellazioneDatiCancellaIlMeseDopoLaConfermaERicaricaLeGriglie()
        Using amb As New Ambiente()
            Dim principale = ImportazioniTest.Apri(amb)
            amb.Esegui("INSERT INTO Riepiloghi (CognomeNome, Anno, Mese, TipoTotale, Ore, Azienda) VALUES " _
                       & "('Rossi Mario', 2024, 3, 'ordinarie', 8, '01234567890'), ('Rossi Mario', 2024, 4, 'ordinarie', 8, '01234567890')")
            ' The month is changed away and back, so setting "03" again is a real change and the
            ' grids reload with the new rows.
            principale.ComboBox3.Text = "04"
            principale.ComboBox3.Text = "03"
            Assert.Equal(1, principale.DataGridView3.Rows.Count)
            principale.CancellazioneDatiToolStripMenuItem.PerformClick()
            Dim finestra = RiPre.My.MyProject.Forms.Form52
            Assert.Contains("03/2024", finestra.Label1.Text)
            ' The confirmation box answers No, and nothing is deleted.
            amb.Risposta = DialogResult.No
            finestra.Button1.PerformClick()
            Assert.Equal(2, amb.Righe("SELECT * FROM Riepiloghi").Count)
            amb.Risposta = DialogResult.Yes
            finestra.Button1.PerformClick()
            ' Yes deletes only March, and the emptied grid shows that the grids were reloaded.
            Assert.Equal("4", amb.Righe("SELECT Mese FROM Riepiloghi")(0)(0).ToString)
            Assert.Equal(1, amb.Righe("SELECT * FROM Riepiloghi").Count)
            Assert.Equal(0, principale.DataGridView3.Rows.Count)
            ' A delete the database refuses is shown.
            amb.Esegui("INSERT INTO Presenze (CodDip, Anno, Mese) VALUES (1, 2024, 3)")
            ' The trigger makes SQLite abort any delete from Presenze, so the window must show the
            ' failure instead of throwing.
            amb.Esegui("CREATE TRIGGER blocca BEFORE DELETE ON Presenze BEGIN SELECT RAISE(ABORT, 'bloccato'); END")
            finestra.Button1.PerformClick()
            Assert.Contains(amb.Messaggi, Function(m) m.StartsWith("Cancellazione non riuscita"))
            finestra.Close()
        End Using
    End Sub

End Class
