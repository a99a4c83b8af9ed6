Imports System.Data.SQLite

Public Class Form27

    Private Sub Form27_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        aggiorna()
    End Sub

    ''' <summary>
    ''' The month's ImpiantiOrari rows, as "Aggiorna Dati" wrote them.
    ''' </summary>
    Sub aggiorna()
        Try
            ' Giorno is cast to an integer for sorting, so "10" comes after "09" as a number; year
            ' and month are matched as the combo box strings that Button1 also writes.
            Dim ds As DataSet = Form1.SelezionaParametri("SELECT Impianto, CodDip, Nome, Giorno, Mese, Anno, entrata, uscita, OreLavorate FROM [ImpiantiOrari] " _
                & "WHERE Anno = @anno AND Mese = @mese ORDER BY Nome, CAST(Giorno AS INTEGER), entrata", "@anno", ComboBox2.Text, "@mese", ComboBox3.Text)
            DataGridView1.DataSource = ds.Tables(0)
            DataGridView1.AutoResizeColumns()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' TextChanged fires on every character, so the grid is queried again after each edit of the
    ''' year or month.
    ''' </summary>
    Private Sub ComboBox2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox2.TextChanged
        aggiorna()
    End Sub

    Private Sub ComboBox3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox3.TextChanged
        aggiorna()
    End Sub

    ''' <summary>
    ''' Replaces the month's plant hours with the timecards': every clock-in pair (entrata1/uscita1
    ''' with Loc1, the plant RicavaImpianti found for it, and so on for 2 and 3) that has a plant
    ''' and both times gives an ImpiantiOrari row keyed on the employee's clock code, with the hours
    ''' worked as "HH:MM". ImpiantiTotali then gets one row per plant and employee with the month's
    ''' sum, in the form Form26 reads and writes.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If ComboBox2.Text = "" Or ComboBox3.Text = "" Then
            MsgBox("Selezionare anno e mese da aggiornare")
            Exit Sub
        End If
        Try
            Dim anno As String = ComboBox2.Text
            Dim mese As String = ComboBox3.Text
            ' The month and year are converted to integers for Cartellino; the result holds the
            ' clock code in column 0, the name in 1, the day in 2 and three triples of entry, exit
            ' and plant from column 3. The inner join leaves out timecard rows whose CodDip
            ' matches no employee.
            Dim ds As DataSet = Form1.SelezionaParametri("SELECT Dipendenti.CodRilVir, Dipendenti.Cognome || ' ' || Dipendenti.Nome, Cartellino.Giorno, " _
                & "Cartellino.entrata1, Cartellino.uscita1, Cartellino.Loc1, Cartellino.entrata2, Cartellino.uscita2, Cartellino.Loc2, Cartellino.entrata3, Cartellino.uscita3, Cartellino.Loc3 " _
                & "FROM [Cartellino] INNER JOIN [Dipendenti] ON Cartellino.CodDip = Dipendenti.ID " _
                & "WHERE Cartellino.Anno = @anno AND Cartellino.Mese = @mese ORDER BY Dipendenti.ID, Cartellino.Giorno", "@anno", CInt(anno), "@mese", CInt(mese))

            ' Minutes per plant and clock code, in the order first met, with the name.
            Dim totali As New List(Of String())
            ' The key is plant, tab, clock code; totali keeps the first-seen order and stores that
            ' key at index 3 to find the sum again.
            Dim minutiTotali As New Dictionary(Of String, Integer)

            ' Every delete and insert runs in one transaction, so an error before Commit leaves
            ' the month's previous rows in place.
            Using con As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & Form1.PercorsoDatabase)
                con.Open()
                Using tr As SQLiteTransaction = con.BeginTransaction()
                    ' The month's old rows are removed first, so running the update twice does not
                    ' duplicate them.
                    Using cmd As New SQLiteCommand("DELETE FROM [ImpiantiOrari] WHERE Anno = @anno AND Mese = @mese", con, tr)
                        cmd.Parameters.AddWithValue("@anno", anno)
                        cmd.Parameters.AddWithValue("@mese", mese)
                        cmd.ExecuteNonQuery()
                    End Using
                    For Each riga As DataRow In ds.Tables(0).Rows
                        ' coppia 0, 1 and 2 read columns 3 to 5, 6 to 8 and 9 to 11.
                        For coppia As Integer = 0 To 2
                            Dim entrata As String = riga(3 + coppia * 3).ToString
                            Dim uscita As String = riga(4 + coppia * 3).ToString
                            Dim impianto As String = riga(5 + coppia * 3).ToString
                            ' A pair lacking its plant or either time is skipped and adds nothing
                            ' to the totals.
                            If impianto = "" Or entrata = "" Or uscita = "" Then Continue For
                            ' Only the times of day are subtracted: entry 08:15 and exit 12:45
                            ' give 270 minutes.
                            Dim minuti As Integer = CInt((CDate(uscita).TimeOfDay - CDate(entrata).TimeOfDay).TotalMinutes)
                            Using cmd As New SQLiteCommand("INSERT INTO [ImpiantiOrari] (Impianto, CodDip, Nome, Giorno, Mese, Anno, entrata, uscita, OreLavorate) " _
                                                           & "VALUES (@impianto, @coddip, @nome, @giorno, @mese, @anno, @entrata, @uscita, @ore)", con, tr)
                                cmd.Parameters.AddWithValue("@impianto", impianto)
                                cmd.Parameters.AddWithValue("@coddip", riga(0).ToString)
                                cmd.Parameters.AddWithValue("@nome", riga(1).ToString)
                                ' The day is stored as two digits, for example 5 becomes "05".
                                cmd.Parameters.AddWithValue("@giorno", CInt(riga(2)).ToString("00"))
                                cmd.Parameters.AddWithValue("@mese", mese)
                                cmd.Parameters.AddWithValue("@anno", anno)
                                ' HH gives a 24-hour clock, so 14:05 stays "14:05".
                                cmd.Parameters.AddWithValue("@entrata", Format(CDate(entrata), "HH:mm"))
                                cmd.Parameters.AddWithValue("@uscita", Format(CDate(uscita), "HH:mm"))
                                cmd.Parameters.AddWithValue("@ore", oreminuti(minuti))
                                cmd.ExecuteNonQuery()
                            End Using
                            Dim chiave As String = impianto & vbTab & riga(0).ToString
                            If Not minutiTotali.ContainsKey(chiave) Then
                                minutiTotali(chiave) = 0
                                totali.Add({impianto, riga(0).ToString, riga(1).ToString, chiave})
                            End If
                            ' Pairs of 270 and 240 minutes at one plant add up to 510, stored
                            ' later as "08:30".
                            minutiTotali(chiave) += minuti
                        Next
                    Next

                    ' The totals are rebuilt only after every timecard row has been read, inside
                    ' the same transaction.
                    Using cmd As New SQLiteCommand("DELETE FROM [ImpiantiTotali] WHERE Anno = @anno AND Mese = @mese", con, tr)
                        cmd.Parameters.AddWithValue("@anno", anno)
                        cmd.Parameters.AddWithValue("@mese", mese)
                        cmd.ExecuteNonQuery()
                    End Using
                    For Each t As String() In totali
                        Using cmd As New SQLiteCommand("INSERT INTO [ImpiantiTotali] (Impianto, CodDip, Nome, Mese, Anno, TotaleOre) VALUES (@impianto, @coddip, @nome, @mese, @anno, @totale)", con, tr)
                            cmd.Parameters.AddWithValue("@impianto", t(0))
                            cmd.Parameters.AddWithValue("@coddip", t(1))
                            cmd.Parameters.AddWithValue("@nome", t(2))
                            cmd.Parameters.AddWithValue("@mese", mese)
                            cmd.Parameters.AddWithValue("@anno", anno)
                            cmd.Parameters.AddWithValue("@totale", oreminuti(minutiTotali(t(3))))
                            cmd.ExecuteNonQuery()
                        End Using
                    Next
                    tr.Commit()
                End Using
            End Using
            ' The grid is refreshed only after a successful commit.
            aggiorna()
            MsgBox("Dati aggiornati")
        Catch ex As Exception
            MsgBox("errore " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Minutes as "HH:MM" (two digits each side, more hours when needed): 450 gives "07:30".
    ''' </summary>
    Function oreminuti(ByVal minuti As Integer) As String
        ' The backslash is integer division: 1505 minutes give 25 and 5, so "25:05".
        Return (minuti \ 60).ToString("00") & ":" & (minuti Mod 60).ToString("00")
    End Function

End Class
