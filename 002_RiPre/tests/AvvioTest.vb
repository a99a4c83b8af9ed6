Public Class AvvioTest

    <Fact>
    Public Sub IlPrimoAvvioCreaIlDatabaseEApreLaFinestraInProva()
        Using amb As New Ambiente()
            Dim principale = RiPre.My.MyProject.Forms.Form1
            Dim nuovo = Path.Combine(amb.Cartella, "Nuovo.s3db")
            principale.PercorsoDatabase = nuovo
            principale.Show()
            Application.DoEvents()
            Assert.Empty(amb.Messaggi)
            Assert.True(File.Exists(nuovo))
            ' The upgrade ran to its end: Dipendenti holds all its columns and the settings row exists.
            Assert.Equal(70, RiPre.GestioneDB.Seleziona("SELECT * FROM Dipendenti", nuovo).Tables(0).Columns.Count)
            Assert.Equal(1, RiPre.GestioneDB.Seleziona("SELECT * FROM Impostazioni", nuovo).Tables(0).Rows.Count)
            Assert.True(RiPre.GestioneDB.controlla("SELECT * FROM FestiviCalnorix", nuovo) = False)
            Assert.StartsWith("il presente software è concesso in prova", principale.Label7.Text)
            Assert.Equal("12", principale.ComboBox3.Items(11))
            principale.Close()
        End Using
    End Sub

    ''' <summary>
    ''' With a password set, closing its window without it ends the program; so does closing the
    ''' registration window once the trial (ten days from the folder's date) is over.
    ''' </summary>
    <Fact>
    Public Sub ChiudereLaPasswordORegistrAFineProvaTerminaIlProgramma()
        Dim cartella = CopiaProgramma()
        Try
            File.WriteAllText(Path.Combine(cartella, "Password.txt"), "segreto")
            Assert.True(ChiusaFinisce(cartella, "+0d", "Password"))
            File.Delete(Path.Combine(cartella, "Password.txt"))
            Assert.True(ChiusaFinisce(cartella, "+20d", "Registrazione"))
        Finally
            Directory.Delete(cartella, True)
        End Try
    End Sub

End Class
