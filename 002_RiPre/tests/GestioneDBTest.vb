''' <summary>
''' Checks that Form14.creaCart writes one Cartellino row for each day of February 2024, which has
''' 29 days, with "Gi" for day 1, and that controlla accepts a valid query but rejects one naming an
''' absent column.
''' </summary>
Public Class GestioneDBTest

    <Fact>
    Public Sub CreaCartCreaUnGiornoPerOgniGiornoDelMese()
        Using amb As New Ambiente()
            Using f As New RiPre.Form14()
                f.creaCart(2024, 2, "7")
            End Using
            Dim righe = amb.Righe("SELECT Giorno, GiornoSet FROM Cartellino WHERE CodDip = '7' ORDER BY Giorno")
            Assert.Equal(29, righe.Count)
            Assert.Equal("Gi", righe(0)(1))
            Assert.True(RiPre.GestioneDB.controlla("SELECT * FROM Cartellino", amb.Database))
            Assert.False(RiPre.GestioneDB.controlla("SELECT Nessuna FROM Cartellino", amb.Database))
        End Using
    End Sub

End Class
