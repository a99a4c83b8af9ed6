''' <summary>
''' The main window's menus and buttons that had no handler.
''' </summary>
Public Class FinestraPrincipaleTest

    <Fact>
    Public Sub IMenuApronoLeLoroFinestre()
        Using amb As New Ambiente()
            Dim principale = ImportazioniTest.Apri(amb)
            principale.AutoBackuoDBToolStripMenuItem.PerformClick()
            Assert.True(RiPre.My.MyProject.Forms.Form84.Visible)
            principale.BancaoreMenu.PerformClick()
            Assert.Equal("2024", RiPre.My.MyProject.Forms.Form92.ComboBox1.Text)
            principale.TabControl1.SelectedTab = principale.TabPage2
            principale.Button20.Visible = True
            principale.Button20.PerformClick()
            Assert.True(RiPre.My.MyProject.Forms.Form74.Visible)
            principale.EsportazioneINAZToolStripMenuItem.PerformClick()
            Assert.Equal("INAZ", RiPre.My.MyProject.Forms.Form28.TextBox1.Text)
            principale.EsportazioneRanocchiToolStripMenuItem.PerformClick()
            Assert.Equal("Ranocchi", RiPre.My.MyProject.Forms.Form28.TextBox1.Text)
            For Each f In {"Form84", "Form92", "Form74", "Form28"}
                Application.OpenForms(f).Close()
            Next
        End Using
    End Sub

    <Fact>
    Public Sub IContrattiInScadenzaSonoQuelliDelMese()
        Using amb As New Ambiente()
            Dim principale = ImportazioniTest.Apri(amb)
            amb.Esegui("UPDATE Dipendenti SET Dimissione = '2024-03-20'")
            principale.ContrattiInScadenzaToolStripMenuItem.PerformClick()
            Dim riga = principale.DataGridView9.Rows(0)
            Assert.Equal("Rossi Mario", riga.Cells(1).Value)
            Assert.Equal("Fine Contratto", riga.Cells(2).Value)
            Assert.Equal("2024-03-20", riga.Cells(4).Value)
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
            amb.Esegui("INSERT INTO SediMensili (Nominativo, Anno, Mese, Sede, Descrizione, TotaleOre) VALUES ('Rossi Mario', '2024', '03', 'Sede1', 'Ordinarie', 8), ('Bianchi Anna', '2024', '03', 'Sede1', 'Ordinarie', 4.5)")
            principale.TabControl1.SelectedTab = principale.TabPage8
            principale.Button25.Visible = True
            principale.Button25.PerformClick()
            Dim griglia = RiPre.My.MyProject.Forms.Form80.DataGridView1
            Assert.Equal(6, griglia.Rows.Count)
            Assert.Equal({"Sede1", "Ordinarie", "12.5"}, griglia.Rows(0).Cells.Cast(Of DataGridViewCell)().Select(Function(c) c.Value.ToString.Replace(",", ".")).ToArray())
            RiPre.My.MyProject.Forms.Form80.Close()
        End Using
    End Sub

End Class
