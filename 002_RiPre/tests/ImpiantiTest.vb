''' <summary>
''' Option "Impianti": the plants list (Form24), the month's plant hours from the timecards
''' (Form27), an employee's plant hours (Form25), all seen in "Stampa Totali" (Form26).
''' </summary>
Public Class ImpiantiTest

    <Fact>
    Public Sub ModificaElencoSalvaIlImpiantoCheStampaTotaliElenca()
        Using amb As New Ambiente()
            Try
                ' The Finally block calls Chiudi even when an assertion fails, so a failing test
                ' still closes its windows.
                Dim principale = Avvia(amb, "Impianti")
                principale.Opzionale2ToolStripMenuItem.PerformClick()
                Dim elenco = RiPre.My.MyProject.Forms.Form24
                Assert.True(elenco.Visible)
                elenco.TextBox1.Text = "N01"
                elenco.TextBox2.Text = "Nord"
                ' This first save of N01 "Nord" raises no message. The only message checked below
                ' comes from the two-character code.
                elenco.Button3.PerformClick()
                ' A code of two characters is refused: the plant code is read as three characters.
                elenco.Button1.PerformClick()
                elenco.TextBox1.Text = "S2"
                elenco.TextBox2.Text = "Sud"
                elenco.Button3.PerformClick()
                ' Exactly one message: the refused "S2" produced it, and the earlier save of N01
                ' produced none.
                Assert.Equal({"Inserire un codice di 3 caratteri e la descrizione"}, amb.Messaggi)
                ' The chosen row is edited in place.
                Clic(elenco.DataGridView1, 0)
                elenco.TextBox2.Text = "Nord Est"
                ' With row 0 selected, Button3 updates that plant instead of adding one. The
                ' counts of 1 in the table and in the grid below prove no row was added.
                elenco.Button3.PerformClick()
                Dim righe = amb.Righe("SELECT Codice, Descrizione FROM Impianti")
                Assert.Equal(1, righe.Count)
                ' The values are turned to strings so the comparison doesn't depend on how the
                ' columns are typed.
                Assert.Equal({"N01", "Nord Est"}, righe(0).ItemArray.Select(Function(v) v.ToString).ToArray())
                Assert.Equal(1, elenco.DataGridView1.RowCount)

                principale.Opzionale4ToolStripMenuItem.PerformClick()
                ' Form26 lists each plant as Codice-Descrizione, so the edited description "Nord
                ' Est" shows there.
                Assert.Equal({"N01-Nord Est"}, RiPre.My.MyProject.Forms.Form26.ComboBox1.Items.Cast(Of Object).Select(Function(v) v.ToString).ToArray())
            Finally
                Chiudi()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub AggiornaDatiRiportaLeOreDeiCartelliniPerImpiantoEDipendente()
        Using amb As New Ambiente()
            Try
                Dim principale = Avvia(amb, "Impianti")
                ' Five timecard rows. Employee 1 has two pairs on 4 March (N01 and S02) and one
                ' pair on 5 March. Employee 2 has a day with NULL second pair, a day with an empty
                ' Loc1, and an April day.
                amb.Esegui("INSERT INTO Cartellino (CodDip, Anno, Mese, Giorno, entrata1, uscita1, Loc1, entrata2, uscita2, Loc2) VALUES " _
                    & "(1, 2024, 3, 4, '08:00', '12:00', 'N01', '13:00', '17:30', 'S02'), (1, 2024, 3, 5, '08:00', '12:15', 'N01', '', '', ''), " _
                    & "(2, 2024, 3, 4, '09:00', '13:00', 'N01', NULL, NULL, NULL), (2, 2024, 3, 5, '08:00', '12:00', '', NULL, NULL, NULL), " _
                    & "(2, 2024, 4, 2, '08:00', '12:00', 'N01', NULL, NULL, NULL)")
                principale.Opzionale5ToolStripMenuItem.PerformClick()
                Dim aggiorna = RiPre.My.MyProject.Forms.Form27
                ' Form27 opens on March 2024, so the April row lies outside the month it
                ' processes.
                Assert.Equal("2024", aggiorna.ComboBox2.Text)
                Assert.Equal("03", aggiorna.ComboBox3.Text)
                aggiorna.Button1.PerformClick()
                ' A second run replaces the month's rows.
                aggiorna.Button1.PerformClick()
                ' Each run gives its own message. The row count of 4 below, not 8, shows the
                ' second run replaced the month's rows.
                Assert.Equal({"Dati aggiornati", "Dati aggiornati"}, amb.Messaggi)
                Dim orari = amb.Righe("SELECT Impianto, CodDip, Nome, Giorno, Mese, Anno, entrata, uscita, OreLavorate FROM ImpiantiOrari ORDER BY CodDip, Giorno, entrata")
                ' Four plant rows: N01 and S02 on day 4 and N01 on day 5 for employee 1, and N01
                ' on day 4 for employee 2. The empty Loc1 and the April day add nothing.
                Assert.Equal(4, orari.Count)
                ' CodDip 1 comes out as "100001" with the name "Rossi Mario". Day and month are
                ' two-digit text, and hours are hh:mm: 08:00 to 12:00 gives 04:00.
                Assert.Equal({"N01", "100001", "Rossi Mario", "04", "03", "2024", "08:00", "12:00", "04:00"}, orari(0).ItemArray.Select(Function(v) v.ToString).ToArray())
                ' The afternoon pair at S02 is 13:00 to 17:30, which gives 04:30.
                Assert.Equal({"S02", "13:00", "17:30", "04:30"}, {orari(1)(0), orari(1)(6), orari(1)(7), orari(1)(8)})
                Assert.Equal(4, aggiorna.DataGridView1.RowCount)
                Dim totali = amb.Righe("SELECT Impianto, CodDip, Nome, Mese, Anno, TotaleOre FROM ImpiantiTotali ORDER BY CodDip, Impianto")
                ' Totals are per plant and employee. N01 for employee 1 is 04:00 + 04:15 (08:00 to
                ' 12:15) = 08:15. S02 is the single 04:30. Employee 2 has only the 04:00 at N01.
                Assert.Equal({"N01 100001 Rossi Mario 03 2024 08:15", "S02 100001 Rossi Mario 03 2024 04:30", "N01 100002 Verdi Luca 03 2024 04:00"},
                             totali.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray)).ToArray())

                ' "Stampa Totali" shows them, and its own recalculation from ImpiantiOrari agrees.
                principale.Opzionale4ToolStripMenuItem.PerformClick()
                Dim stampa = RiPre.My.MyProject.Forms.Form26
                ' One grid row per ImpiantiTotali row.
                Assert.Equal(3, stampa.DataGridView1.RowCount)
                stampa.Button1.PerformClick()
                ' After Button1 recomputes, the table still holds the same three totals, ordered
                ' here by value.
                Assert.Equal({"04:00", "04:30", "08:15"}, amb.Righe("SELECT TotaleOre FROM ImpiantiTotali ORDER BY TotaleOre").Cast(Of DataRow).Select(Function(r) r(0).ToString).ToArray())
            Finally
                Chiudi()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub VisualizzaDettagliMostraLeOreDelDipendenteSceltoInLavoratori()
        Using amb As New Ambiente()
            Try
                Dim principale = Avvia(amb, "Impianti")
                ' Employee 100002 has three rows, and the S02 row on 01/02 is in February, unlike
                ' the others.
                amb.Esegui("INSERT INTO ImpiantiOrari (Impianto, CodDip, Nome, Giorno, Mese, Anno, entrata, uscita, OreLavorate) VALUES " _
                    & "('N01', '100001', 'Rossi Mario', '04', '03', '2024', '08:00', '12:00', '04:00'), ('N01', '100002', 'Verdi Luca', '04', '03', '2024', '09:00', '13:00', '04:00'), " _
                    & "('S02', '100002', 'Verdi Luca', '05', '03', '2024', '13:00', '17:30', '04:30'), ('S02', '100002', 'Verdi Luca', '01', '02', '2024', '13:00', '17:30', '04:30')")
                principale.Opzionale3ToolStripMenuItem.PerformClick()
                Dim dettagli = RiPre.My.MyProject.Forms.Form25
                Assert.True(dettagli.Visible)
                ' Button1 opens the employee list (Form8) so an employee can be picked.
                dettagli.Button1.PerformClick()
                Dim lavoratori = RiPre.My.MyProject.Forms.Form8
                Assert.Equal("3", lavoratori.TextBox6.Text)
                ' Double-clicking the Verdi row sends that employee's code back to Form25, which
                ' fills its grid from it.
                DoppioClic(lavoratori.DataGridView1, RigaDi(lavoratori, "Verdi"))
                Assert.Equal("100002", dettagli.TextBox1.Text)
                ' Only two rows, N01 and S02, show for 100002, although it has three ImpiantiOrari
                ' rows, one of them in February.
                Assert.Equal({"N01", "S02"}, dettagli.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value.ToString).ToArray())
                Assert.Empty(amb.Messaggi)
            Finally
                Chiudi()
            End Try
        End Using
    End Sub

End Class
