''' <summary>
''' Lists late arrivals for one month of the selected company. aggiorna reads every timecard day
''' joined to the employee's work schedule. It keeps only the days the schedule marks as working,
''' then compares each of the two entry times with its scheduled start. The year and month start
''' from the main window and are reread on each combo change.
''' </summary>
Public Class Form44

    Private Sub Form44_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ComboBox2.Text = Form1.ComboBox2.Text
        ComboBox3.Text = Form1.ComboBox3.Text
        aggiorna()
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        aggiorna()
    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        aggiorna()
    End Sub

    ''' <summary>
    ''' Late arrivals of the month for the selected company: on each timecard day that the
    ''' employee's work schedule marks "x", an entrata1 after inizio1 (or entrata2 after inizio2)
    ''' by more than the late tolerance (Form1.TolleranzaRitardo, minutes) is one row with the
    ''' minutes of delay.
    ''' </summary>
    Sub aggiorna()
        Try
            ' A non-numeric year or month makes CInt throw; the catch leaves the grid unchanged
            ' and shows nothing.
            Dim anno As Integer = CInt(ComboBox2.Text)
            Dim mese As Integer = CInt(ComboBox3.Text)
            ' Column positions matter below: 0 name, 1 Giorno, 2-3 entrata1/entrata2, 4-5
            ' inizio1/inizio2, 6-12 the Lu-Do day flags. Employees without a matching OrariLavoro
            ' row are left out by the INNER JOIN.
            Dim ds As DataSet = Form1.SelezionaParametri("SELECT Dipendenti.Cognome || ' ' || Dipendenti.Nome, Cartellino.Giorno, " _
                & "Cartellino.entrata1, Cartellino.entrata2, OrariLavoro.inizio1, OrariLavoro.inizio2, OrariLavoro.Lu, OrariLavoro.Ma, OrariLavoro.Me, " _
                & "OrariLavoro.Gi, OrariLavoro.Ve, OrariLavoro.Sa, OrariLavoro.Do " _
                & "FROM [Cartellino] INNER JOIN [Dipendenti] ON Cartellino.CodDip = Dipendenti.ID INNER JOIN [OrariLavoro] ON OrariLavoro.ID = Dipendenti.CodiceOrario " _
                & "WHERE Cartellino.Anno = @anno AND Cartellino.Mese = @mese AND Dipendenti.Azienda = @azienda " _
                & "ORDER BY Dipendenti.Cognome, Dipendenti.Nome, Cartellino.Giorno", "@anno", anno, "@mese", mese, "@azienda", Form1.pivaSel)
            Dim dt As New DataTable
            dt.Columns.Add("Nominativo")
            dt.Columns.Add("Giorno")
            dt.Columns.Add("Orario")
            dt.Columns.Add("Entrata")
            dt.Columns.Add("Ritardo (minuti)")
            For Each r As DataRow In ds.Tables(0).Rows
                ' GiornoSettimana2 must return 0 for Monday through 6 for Sunday, so that 6 + that
                ' value lands on the Lu-Do flag of that date.
                If r(6 + Form1.GiornoSettimana2(CInt(r(1)), mese, anno)).ToString <> "x" Then Continue For
                ' coppia 0 compares entrata1 with inizio1, and coppia 1 compares entrata2 with
                ' inizio2. A day can therefore yield two rows.
                For coppia As Integer = 0 To 1
                    Dim entrata As String = r(2 + coppia).ToString
                    Dim inizio As String = r(4 + coppia).ToString
                    ' Empty or non-time values skip the pair, so a day with no second entry adds
                    ' nothing for it.
                    If IsDate(entrata) And IsDate(inizio) Then
                        ' The difference of the two Ore2Double values times 60 gives minutes. For
                        ' example, entry 08:12 against start 08:00 differs by 0.2, which gives 12.
                        Dim minuti As Integer = CInt(Math.Round((Form1.Ore2Double(CDate(entrata)) - Form1.Ore2Double(CDate(inizio))) * 60))
                        ' The comparison is strict: a delay equal to the tolerance is not listed,
                        ' and early arrivals give negative minutes.
                        If minuti > Form1.TolleranzaRitardo Then
                            ' The start is reformatted as HH:mm, while the entry is shown as
                            ' stored.
                            dt.Rows.Add(r(0), r(1), CDate(inizio).ToString("HH:mm"), entrata, minuti)
                        End If
                    End If
                Next
            Next
            DataGridView1.DataSource = dt
            DataGridView1.AutoResizeColumns()
        Catch ex As Exception
        End Try
    End Sub

End Class
