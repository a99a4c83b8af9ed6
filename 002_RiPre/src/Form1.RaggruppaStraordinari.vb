' Adds Form1 handlers that open other forms, plus a routine that rebuilds the overtime summary for
' the year and month chosen in ComboBox2 and ComboBox3. aggStra3 first deletes that period's rows
' from DettaglioStraordinari. It then reads the detail rows from DettaglioStraordinari2 and merges
' consecutive rows that share CodDip and description, summing their hours. Finally it inserts one
' row per merged group, opening and closing the same connection around each command.
Imports System.Data.SqlClient
Imports DataGridViewExtension

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Shows Form47 modally, so this handler returns only after that form closes.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Form47.ShowDialog()


    End Sub


    Sub aggStra3()

        Dim Anno As String = ComboBox2.Text
        Dim Mese As String = ComboBox3.Text
        Dim Numero As Short, NumRec As Integer
        Dim PercorsoDB, Query As String
        Dim cmds As SQLite.SQLiteCommand

        PercorsoDB = PercorsoDatabase
        Dim cnn As New SQLite.SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & PercorsoDB)
        ' Clearing the period first keeps a rerun from adding the same summary rows twice.
        Query = "DELETE FROM DettaglioStraordinari WHERE Anno = @Anno AND Mese = @Mese"

        cmds = New SQLite.SQLiteCommand(Query, cnn)
        cmds.Parameters.AddWithValue("@Anno", Anno)
        cmds.Parameters.AddWithValue("@Mese", Mese)
        Dim da As Integer
        cnn.Open()
        da = cmds.ExecuteNonQuery
        cnn.Close()


        ' Sorting by CodDip, then Descrizione, places the rows of each group next to each other,
        ' which the merge loop below relies on.
        Query = "SELECT * FROM DettaglioStraordinari2 WHERE Anno = @Anno AND Mese = @Mese ORDER BY CodDip, Descrizione"

        Dim adpt As New SQLite.SQLiteDataAdapter(Query, cnn)
        adpt.SelectCommand.Parameters.AddWithValue("@Anno", Anno)
        adpt.SelectCommand.Parameters.AddWithValue("@Mese", Mese)
        Dim cmnd As New SQLite.SQLiteCommand(Query, cnn)
        Dim ds As New DataSet

        adpt.Fill(ds, "DettaglioStraordinari2")

        ' Group table columns are 0 description, 1 maggiorazione, 2 summed hours, 3 CodDip and 4
        ' name. Groups start at row 1 and row 0 stays empty, so at most 3000 groups fit.
        Dim dip(3000, 4) As String

        NumRec = 0

        If ds.Tables.Count Then
            If ds.Tables(0).Rows.Count Then

                For Each drd As DataRow In ds.Tables(0).Rows
                    ' Only the latest group is compared. For example, rows Festivo 3, Notturno 2
                    ' and Notturno 1.5 for one CodDip yield the groups Festivo 3 and Notturno 3.5.
                    If drd(6) = dip(NumRec, 0) And dip(NumRec, 3) = drd(1) Then
                        dip(NumRec, 2) = dip(NumRec, 2) + CDbl(drd(8))

                    Else

                        ' Under this option these three descriptions are stored with maggiorazione
                        ' 0. Only the first row of a group supplies the maggiorazione.
                        If Opzione = "renberix" And (drd(6) = "Straordinario Fisso" Or drd(6) = "Pernottamento" Or drd(6) = "Trasferta") Then
                            drd(7) = 0
                        End If

                        NumRec = NumRec + 1
                        dip(NumRec, 0) = drd(6)
                        dip(NumRec, 1) = drd(7)
                        dip(NumRec, 2) = CDbl(drd(8))
                        dip(NumRec, 3) = drd(1)
                        dip(NumRec, 4) = drd(2)
                    End If

                Next

            End If
        End If


        Numero = NumRec

        For NumRec = 1 To Numero
            ' An entry with an empty description is skipped.
            If dip(NumRec, 0) = Nothing Then
                Continue For

            Else

                Query = "INSERT INTO DettaglioStraordinari (CodDip, CognomeNome, Anno, Mese, Descrizione, Maggiorazione, TotaleOre) VALUES (@CodDip, @CognomeNome, @Anno, @Mese, @Descrizione, @Maggiorazione, @TotaleOre)"
                cmds = New SQLite.SQLiteCommand(Query, cnn)
                cmds.Parameters.AddWithValue("@CodDip", dip(NumRec, 3))
                cmds.Parameters.AddWithValue("@CognomeNome", dip(NumRec, 4))
                cmds.Parameters.AddWithValue("@Anno", Anno)
                cmds.Parameters.AddWithValue("@Mese", Mese)
                cmds.Parameters.AddWithValue("@Descrizione", dip(NumRec, 0))
                cmds.Parameters.AddWithValue("@Maggiorazione", CDbl(dip(NumRec, 1)))
                cmds.Parameters.AddWithValue("@TotaleOre", CDbl(dip(NumRec, 2)))
                cnn.Open()
                da = cmds.ExecuteNonQuery
                cnn.Close()
            End If
        Next

    End Sub


    Private Sub CartelliniToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CartelliniToolStripMenuItem.Click

        ' Sets the shared flag before showing Form10 non-modally, so Form1 stays usable.
        cartelapert = True

        Form10.Show()


    End Sub

End Class
