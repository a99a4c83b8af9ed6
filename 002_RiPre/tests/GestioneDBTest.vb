Public Class GestioneDBTest

    <Fact>
    Public Sub CreaCartCreaUnGiornoPerOgniGiornoDelMese()
        Using amb As New Ambiente()
            RiPre.GestioneDB.Aggiorna("CREATE TABLE Cartellino (ID INTEGER PRIMARY KEY, CodDip TEXT, Anno INTEGER, Mese INTEGER, Giorno INTEGER, GiornoSet TEXT, entrata1 TEXT, uscita1 TEXT, entrata2 TEXT, uscita2 TEXT, entrata3 TEXT, uscita3 TEXT, Ordinarie REAL, TipoStraord TEXT, Straordinarie REAL, Assenza1 TEXT, OreAss1 REAL, Assenza2 TEXT, OreAss2 REAL)", amb.Database)
            Using f As New RiPre.Form14()
                f.creaCart(2024, 2, "7")
            End Using
            Dim righe = amb.Righe("SELECT Giorno, GiornoSet FROM Cartellino WHERE CodDip = '7' ORDER BY Giorno")
            Assert.Equal(29, righe.Count)
            Assert.True(RiPre.GestioneDB.controlla("SELECT * FROM Cartellino", amb.Database))
            Assert.False(RiPre.GestioneDB.controlla("SELECT Nessuna FROM Cartellino", amb.Database))
        End Using
    End Sub

End Class
