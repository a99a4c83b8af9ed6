''' <summary>
''' Archiving past months into Archivio.s3db (Form39) and restoring one (Form89).
''' </summary>
Public Class ArchivioTest

    ''' <summary>
    ''' Lists every Cartellino column, so the inserts and the before/after comparison cover all of
    ''' them, Modif included.
    ''' </summary>
    Private Const Colonne As String = "ID, CodDip, Anno, Mese, Giorno, GiornoSet, entrata1, uscita1, entrata2, uscita2, entrata3, uscita3, Ordinarie, TipoStraord, Straordinarie, Assenza1, OreAss1, Assenza2, OreAss2, Modif"

    ''' <summary>
    ''' Turns each row into its values joined with "|", so Assert.Equal compares row contents rather
    ''' than DataRow objects.
    ''' </summary>
    Private Shared Function Testo(ByVal righe As DataRowCollection) As String()
        Return righe.Cast(Of DataRow)().Select(Function(r) String.Join("|", r.ItemArray)).ToArray()
    End Function

    <Fact>
    Public Sub ArchiviareERipristinareUnMeseRidaLeStesseRighe()
        ' The archive lives beside the test executable, not in the per-test folder, so it is
        ' deleted before and after the test to keep runs independent.
        Dim archivio = Path.Combine(Application.StartupPath, "Archivio.s3db")
        If File.Exists(archivio) Then File.Delete(archivio)
        Using amb As New Ambiente()
            Try
                Dim principale = RiPre.My.MyProject.Forms.Form1
                principale.Show()
                Application.DoEvents()
                ' Three days for one employee: February, March and April 2024. With the cut-off at
                ' March 2024, rows 1 and 2 should be archived and row 3 should stay.
                amb.Esegui("INSERT INTO Cartellino (" & Colonne & ") VALUES (1, 1, 2024, 2, 5, 'Lu', '08:00', '12:00', '14:00', '18:00', '', '', 8, '', 0, '', 0, '', 0, NULL)")
                amb.Esegui("INSERT INTO Cartellino (" & Colonne & ") VALUES (2, 1, 2024, 3, 4, 'Lu', '08:00', '12:00', '14:00', '17:00', '', '', 7, '', 0, 'Permesso', 1, '', 0, 'Si')")
                amb.Esegui("INSERT INTO Cartellino (" & Colonne & ") VALUES (3, 1, 2024, 4, 2, 'Ma', '08:00', '12:00', '', '', '', '', 4, '', 0, 'Ferie', 4, '', 0, NULL)")
                ' Snapshot of March before archiving, to compare with what comes back after the
                ' restore.
                Dim marzo = Testo(amb.Righe("SELECT " & Colonne & " FROM Cartellino WHERE Mese = 3"))
                ' Form89 copies these two values on Load, and the archive prompt names the same
                ' period.
                principale.ComboBox2.Text = "2024"
                principale.ComboBox3.Text = "03"

                ' Everything up to March 2024 goes to the archive; April stays.
                ImportazioniTest.Quando(Function() RiPre.My.MyProject.Forms.Form39, Sub(f)
                                                                                        RiPre.My.MyProject.Forms.Form39.Button1.PerformClick()
                                                                                        f.Close()
                                                                                    End Sub)
                principale.ArchiviaDatiMesiPassatiToolStripMenuItem.PerformClick()
                ' Exactly two messages appear: the Yes/No confirmation, answered Yes by Ambiente,
                ' then the count of the two days moved.
                Assert.Equal({"Archiviare i cartellini fino a 03/2024?", "Giorni archiviati: 2"}, amb.Messaggi)
                ' SQLite integers come back as Int64, hence 3L. Only April's row is left.
                Assert.Equal({3L}, amb.Righe("SELECT ID FROM Cartellino").Cast(Of DataRow)().Select(Function(r) r(0)).ToArray())
                Assert.Equal(2, RiPre.GestioneDB.Seleziona("SELECT * FROM Cartellino", archivio).Tables(0).Rows.Count)

                principale.RipristinaMeseArchiviatoToolStripMenuItem.PerformClick()
                Dim ripristino = RiPre.My.MyProject.Forms.Form89
                Assert.Equal("2024", ripristino.ComboBox1.Text)
                Assert.Equal("03", ripristino.ComboBox2.Text)
                ' "2024" & "03" gives 202403, so only March is restored and February stays
                ' archived.
                ripristino.Button1.PerformClick()
                ' Every column of the restored March row, including Modif 'Si' and the absence
                ' fields, must equal the snapshot.
                Assert.Equal(marzo, Testo(amb.Righe("SELECT " & Colonne & " FROM Cartellino WHERE Mese = 3")))
                Assert.Equal(1, RiPre.GestioneDB.Seleziona("SELECT * FROM Cartellino", archivio).Tables(0).Rows.Count)
                ripristino.Close()
            Finally
                ' Clearing the default instance makes the next test start with a new main window,
                ' even if an assertion failed.
                RiPre.My.MyProject.Forms.Form1 = Nothing
                If File.Exists(archivio) Then File.Delete(archivio)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub IlMeseInCorsoNonSiArchivia()
        Using amb As New Ambiente()
            Dim principale = RiPre.My.MyProject.Forms.Form1
            principale.Show()
            Application.DoEvents()
            ' A day in the current month, which is never a past month.
            amb.Esegui("INSERT INTO Cartellino (CodDip, Anno, Mese, Giorno, GiornoSet) VALUES (1, " & Today.Year & ", " & Today.Month & ", 1, 'Lu')")
            ImportazioniTest.Quando(Function() RiPre.My.MyProject.Forms.Form39, Sub(f)
                                                                                    RiPre.My.MyProject.Forms.Form39.Button1.PerformClick()
                                                                                    f.Close()
                                                                                End Sub)
            principale.ArchiviaDatiMesiPassatiToolStripMenuItem.PerformClick()
            ' The refusal is the only message: no confirmation is asked and no count is reported,
            ' and the row stays in Cartellino.
            Assert.Equal({"Selezionare un mese passato"}, amb.Messaggi)
            Assert.Equal(1, amb.Righe("SELECT * FROM Cartellino").Count)
        End Using
    End Sub

End Class
