''' <summary>
''' Option "Jalvizo": the causes (Form34, table Causali) and an employee's cause history
''' (Form37, StoricoCausali with each cause's description).
''' </summary>
Public Class CausaliTest

    <Fact>
    Public Sub CreaModificaCausaliSalvaEAggiornaLaCausale()
        Using amb As New Ambiente()
            Try
                ' Avvia is given the option 'Jalvizo', under which Opzionale2ToolStripMenuItem
                ' shows Form34.
                Dim principale = Avvia(amb, "Jalvizo")
                principale.Opzionale2ToolStripMenuItem.PerformClick()
                Dim causali = RiPre.My.MyProject.Forms.Form34
                Assert.True(causali.Visible)
                causali.TextBox1.Text = "PM"
                causali.TextBox2.Text = "Permesso medico"
                causali.ComboBox1.Text = "-"
                ' The first save inserts PM. Clicking row 0 and saving with the same code then
                ' updates that row, leaving one cause with the new description and sign.
                causali.Button3.PerformClick()
                Clic(causali.DataGridView1, 0)
                causali.TextBox2.Text = "Visita medica"
                causali.ComboBox1.Text = "+"
                causali.Button3.PerformClick()
                Dim righe = amb.Righe("SELECT Codice, Descrizione, Segno FROM Causali")
                Assert.Equal(1, righe.Count)
                Assert.Equal({"PM", "Visita medica", "+"}, righe(0).ItemArray.Select(Function(v) v.ToString).ToArray())
                Assert.Empty(amb.Messaggi)
            Finally
                Chiudi()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub VisualizzaDettaglioCausaliMostraLoStoricoDelDipendenteScelto()
        Using amb As New Ambiente()
            Try
                Dim principale = Avvia(amb, "Jalvizo")
                amb.Esegui("INSERT INTO Causali (Codice, Descrizione, Segno) VALUES ('PM', 'Permesso medico', '-')")
                ' Two history rows for different employee codes, so the grid must show only the
                ' chosen employee's row.
                amb.Esegui("INSERT INTO StoricoCausali (Codice, Coddip, Data, Uscita, Rientro) VALUES ('PM', '100001', '04/03/2024', '10:00', '11:30'), ('PM', '100002', '05/03/2024', '09:00', '10:00')")
                principale.Opzionale3ToolStripMenuItem.PerformClick()
                Dim dettaglio = RiPre.My.MyProject.Forms.Form37
                Assert.True(dettaglio.Visible)
                dettaglio.Button1.PerformClick()
                Dim lavoratori = RiPre.My.MyProject.Forms.Form8
                ' Form8 opened from Form37's Button1 shows '111' in TextBox6.
                Assert.Equal("111", lavoratori.TextBox6.Text)
                ' The row is located by the surname Rossi. The double-click copies the code,
                ' surname and name into Form37 and fills its grid.
                DoppioClic(lavoratori.DataGridView1, RigaDi(lavoratori, "Rossi"))
                Assert.Equal({"100001", "Rossi", "Mario"}, {dettaglio.TextBox1.Text, dettaglio.TextBox2.Text, dettaglio.TextBox3.Text})
                Assert.Equal(1, dettaglio.DataGridView1.RowCount)
                ' The grid row joins the history with Causali: date, code, then description and
                ' sign from Causali, then exit and return times.
                Assert.Equal({"04/03/2024", "PM", "Permesso medico", "-", "10:00", "11:30"},
                             dettaglio.DataGridView1.Rows(0).Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value.ToString).ToArray())
                Assert.Empty(amb.Messaggi)
            Finally
                Chiudi()
            End Try
        End Using
    End Sub

End Class
