' Menu handlers on the main form open the other forms, export the selected company's employees to
' a CSV file, and rebuild the Totali table that the totals view reads. Button6 checks the company,
' year and month, then runs aggtot for a January–December period or aggtot2 for a period that
' starts at MeseIniziale. Both delete the company's Totali rows for the period and insert one row
' per employee and absence type, summed from Riepiloghi. aggtotdisp then adds zero-total rows for
' TotDisponibili entries that are still missing. The code shares pivaSel, PercorsoDatabase,
' Opzione, MeseIniziale, the PB1 progress bar and the year and month combo boxes.
Imports System.IO
Imports System.Data.SQLite
Imports Syncfusion.XlsIO
Imports Syncfusion.Drawing
Imports System.Math

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub InserimentoModificaDatiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InserimentoModificaDatiToolStripMenuItem.Click
        Form8.Show()
    End Sub
    ''' <summary>
    ''' Writes Elenco.csv into a chosen folder, with one "column 11;column 1 column 2" line for each
    ''' Dipendenti row of the company in pivaSel.
    ''' </summary>
    Private Sub CreaFileElencocsvToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreaFileElencocsvToolStripMenuItem.Click
        Folder1.Description = "Seleziona una cartella di destinazione"
        ' Cancelling the folder dialog exits before any file is touched.
        If Folder1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        Me.Refresh()
        If Folder1.SelectedPath.ToString() = "" Then Exit Sub
        Dim Percorso As String = Folder1.SelectedPath.ToString() & "\Elenco.csv"
        Dim StreamWriter1 As StreamWriter
        ' The company is checked only after the folder is chosen, so the user picks a folder
        ' before being told to select a company.
        If ComboBox1.SelectedIndex = -1 Then
            MsgBox("Selezionare un'Azienda")
            Exit Sub
        End If
        ' Creating the writer creates or truncates the file here, before the query runs, so a
        ' company with no employees leaves an empty Elenco.csv behind.
        StreamWriter1 = New StreamWriter(Percorso)
        Try
        StreamWriter1.Write("")
        Dim sql As String = "SELECT * FROM Dipendenti WHERE Azienda = @Azienda"
        Dim connStr As String = PercorsoDatabase
        Dim dbcon As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & connStr)
        Dim dbcmd As New SQLiteDataAdapter(sql, dbcon)
        dbcmd.SelectCommand.Parameters.AddWithValue("@Azienda", pivaSel)
        Dim dsdip As New DataSet
        Dim VuotoCodRil As Boolean = False
        dbcmd.Fill(dsdip, "Dipendenti")
        ' Exit Sub inside the Try still runs the Finally block, and it skips the success message
        ' at the end.
        If dsdip.Tables(0).Rows.Count = 0 Then
            StreamWriter1.Close()
            MsgBox("Non ci sono dipendenti per l'azienda selezionata")
            Exit Sub
        End If
        ' Rows with an empty column 11 are left out of the file and only flagged. For example,
        ' column 11 "105", column 1 "X" and column 2 "Y" give the line "105;X Y".
        For Each row As DataRow In dsdip.Tables(0).Rows
            If row(11).ToString() = "" Then
                VuotoCodRil = True
            Else
                StreamWriter1.WriteLine(row(11) & ";" & row(1) & " " & row(2))
            End If
        Next
        ' The warning is shown once after the loop, however many rows were skipped.
        If VuotoCodRil = True Then MsgBox("Attenzione per alcuni lavoratori non è stato indicato il codice Rilevatore Virtuale", MsgBoxStyle.Exclamation)
        Finally
            StreamWriter1.Close()
        End Try
        ' Reached only when the export finished without an exception and the company had at least
        ' one employee.
        MsgBox("Creazione File 'Elenco.csv' eseguita correttamente'")
    End Sub
    Private Sub RToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RToolStripMenuItem.Click
        Form16.Show()
    End Sub

    ''' <summary>
    ''' Reloading needs a month to be selected too. The switch to the second tab is left out for the
    ''' "valtato" and "skill" options. Totals and aggiornaIncongrui refresh on every year change.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        If ComboBox3.SelectedIndex <> -1 Then
            TextBox2.Text = ""
            aggiorna()
            If Opzione = "valtato" Or Opzione = "skill" Then
            Else
                TabControl1.SelectedIndex = 1
            End If
        End If
        aggiornatotali()
        aggiornaIncongrui()
    End Sub
    Private Sub ComboBox5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox5.SelectedIndexChanged
        ' Reloads only when both a year and a month are selected. It also clears ComboBox4 and
        ' moves to the second tab, whatever Opzione is.
        If ComboBox2.SelectedIndex <> -1 And ComboBox3.SelectedIndex <> -1 Then
            aggiorna()
            TextBox2.Text = ""
            TabControl1.SelectedIndex = 1
            ComboBox4.Text = ""
        End If
    End Sub
    Private Sub GiorniFestiviToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GiorniFestiviToolStripMenuItem.Click
        ' The "valtato" option has its own holiday form. Every other option uses Form9.
        If Opzione = "valtato" Then
            Form87.Show()
        Else
            Form9.Show()
        End If

    End Sub
    Private Sub ComportamentoInBaseAllaQualificaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComportamentoInBaseAllaQualificaToolStripMenuItem.Click
        Form18.Show()
    End Sub

    Private Sub InformazioniToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InformazioniToolStripMenuItem.Click

    End Sub
    Private Sub ImpostazioniToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImpostazioniToolStripMenuItem.Click
        Form2.Show()
    End Sub
    Private Sub AziendeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AziendeToolStripMenuItem.Click
        Form4.Show()
    End Sub
    Private Sub QualificheToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QualificheToolStripMenuItem.Click
        Form5.Show()
    End Sub
    Private Sub LivelliToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LivelliToolStripMenuItem.Click
        Form96.Show()
    End Sub
    Private Sub DatiSkebbyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DatiSkebbyToolStripMenuItem.Click
        Form97.Show()
    End Sub
    Private Sub OrariDiLavoroToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OrariDiLavoroToolStripMenuItem1.Click
        Form6.Show()
    End Sub
    Private Sub PosizioniInailToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PosizioniInailToolStripMenuItem1.Click
        Form7.Show()
    End Sub
    ''' <summary>
    ''' PB1 is shown before validation, so an early exit leaves it visible.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        PB1.Visible = True
        If ComboBox1.Text = "" Then
            MsgBox("Selezionare un azienda")
            Exit Sub
        End If
        If ComboBox2.Text = "" Then
            MsgBox("Selezionare l'anno")
            Exit Sub
        End If
        ' A month is required only for a period that does not start in January, because aggtot2
        ' uses ComboBox3 to decide which two years the period spans.
        If MeseIniziale <> "01" And ComboBox3.Text = "" Then
            MsgBox("Selezionare il mese")
            Exit Sub
        End If
        ' MeseIniziale is compared as the two-character string "01", so a value such as "1" goes
        ' to aggtot2.
        If MeseIniziale = "01" Then 'Se non è presente un'inizio diverso da gennaio
            aggtot(ComboBox2.Text) 'Normale
        Else
            aggtot2(ComboBox2.Text) 'Aggiornamento per totali con inizio non da gennaio
        End If

        ' aggtotdisp must run after aggtot or aggtot2. Those delete the period's Totali rows, so
        ' rows inserted earlier for the same year would be removed.
        aggtotdisp()
        MsgBox("Aggiornamento Terminato")
        PB1.Visible = False
        aggiornatotali()
    End Sub
    ''' <summary>
    ''' For each TotDisponibili row of the company, in every year, it adds a Totali row when no row
    ''' exists for that employee, year and description. The new row has Totale "0", and
    ''' TotDisponibile and TotResiduo both set to the available amount in column 5. Existing rows
    ''' are never changed.
    ''' </summary>
    Sub aggtotdisp()
        Dim sql As String
        Dim conn As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & PercorsoDatabase)
        Dim dbcmd As SQLiteDataAdapter
        sql = "SELECT * FROM TotDisponibili WHERE CodiceAzienda = @Azienda"
        dbcmd = New SQLiteDataAdapter(sql, conn)
        dbcmd.SelectCommand.Parameters.AddWithValue("@Azienda", pivaSel)
        Dim DisDs As New DataSet
        dbcmd.Fill(DisDs, "TotDisponibili")
        Dim i As Int16
        ' Columns 2, 3, 4 and 5 of a TotDisponibili row are used as the employee code, year,
        ' description and available amount.
        For i = 0 To DisDs.Tables(0).Rows.Count - 1
            sql = "SELECT * FROM Totali WHERE CodiceAzienda = @Azienda AND CodDip = @CodDip AND Anno = @Anno AND Descrizione = @Descrizione"
            dbcmd = New SQLiteDataAdapter(sql, conn)
            dbcmd.SelectCommand.Parameters.AddWithValue("@Azienda", pivaSel)
            dbcmd.SelectCommand.Parameters.AddWithValue("@CodDip", DisDs.Tables(0).Rows(i)(2).ToString)
            dbcmd.SelectCommand.Parameters.AddWithValue("@Anno", DisDs.Tables(0).Rows(i)(3).ToString)
            dbcmd.SelectCommand.Parameters.AddWithValue("@Descrizione", DisDs.Tables(0).Rows(i)(4).ToString)
            Dim TotDs As New DataSet
            dbcmd.Fill(TotDs, "Totali")
            ' A row is inserted only when the lookup finds nothing. Duplicates already present in
            ' Totali are left as they are.
            If TotDs.Tables(0).Rows.Count = 0 Then
                sql = "SELECT Cognome, Nome FROM Dipendenti WHERE Azienda = @Azienda AND ID = @ID"
                dbcmd = New SQLiteDataAdapter(sql, conn)
                dbcmd.SelectCommand.Parameters.AddWithValue("@Azienda", pivaSel)
                dbcmd.SelectCommand.Parameters.AddWithValue("@ID", DisDs.Tables(0).Rows(i)(2).ToString)
                Dim DipDs As New DataSet
                dbcmd.Fill(DipDs, "Dipendenti")
                ' An employee code with no matching Dipendenti ID of the same company is skipped,
                ' so the new row always gets a name from Cognome and Nome.
                If DipDs.Tables(0).Rows.Count = 0 Then
                    Continue For
                End If
                'se non esiste lo inserisco
                sql = "INSERT INTO Totali (CodiceAzienda, CodDip, CognomeNome, Anno, Descrizione, Totale, TotDisponibile, TotResiduo) VALUES (@Azienda, @CodDip, @CognomeNome, @Anno, @Descrizione, @Totale, @TotDisponibile, @TotResiduo)"
                Dim dbcmd3 As New SQLiteCommand(sql, conn)
                dbcmd3.Parameters.AddWithValue("@Azienda", pivaSel)
                dbcmd3.Parameters.AddWithValue("@CodDip", DisDs.Tables(0).Rows(i)(2).ToString)
                dbcmd3.Parameters.AddWithValue("@CognomeNome", DipDs.Tables(0).Rows(0)(0).ToString & " " & DipDs.Tables(0).Rows(0)(1).ToString)
                dbcmd3.Parameters.AddWithValue("@Anno", DisDs.Tables(0).Rows(i)(3).ToString)
                dbcmd3.Parameters.AddWithValue("@Descrizione", DisDs.Tables(0).Rows(i)(4).ToString)
                dbcmd3.Parameters.AddWithValue("@Totale", "0")
                dbcmd3.Parameters.AddWithValue("@TotDisponibile", DisDs.Tables(0).Rows(i)(5).ToString)
                dbcmd3.Parameters.AddWithValue("@TotResiduo", DisDs.Tables(0).Rows(i)(5).ToString)
                ' The connection is opened only around the insert. The adapters' Fill calls open
                ' and close a closed connection themselves.
                conn.Open()
                dbcmd3.ExecuteNonQuery()
                conn.Close()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Rebuilds Totali for one calendar year. It deletes the company's rows for that year, then
    ''' groups each employee's Riepiloghi rows by description and inserts one row per group with the
    ''' total, the available amount and the residual.
    ''' </summary>
    Sub aggtot(ByVal anno As String)
        Dim sql As String
        Dim conn As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & PercorsoDatabase)
        Dim dbcmd As SQLiteDataAdapter
        sql = "SELECT * FROM Dipendenti WHERE Azienda = @Azienda"
        Dim dsdip, dsriep, dsassenze, dsdisp As DataSet
        dbcmd = New SQLiteDataAdapter(sql, conn)
        dbcmd.SelectCommand.Parameters.AddWithValue("@Azienda", pivaSel)
        dsdip = New DataSet
        dbcmd.Fill(dsdip, "Dipendenti")
        ' Every Totali row of the company for this year is removed first. The inserts below
        ' therefore replace the year rather than add to it, including rows that aggtotdisp created
        ' earlier.
        sql = "DELETE FROM Totali WHERE CodiceAzienda = @Azienda AND ANNO = @Anno"
        Dim dbcmd3 As New SQLiteCommand(sql, conn)
        dbcmd3.Parameters.AddWithValue("@Azienda", pivaSel)
        dbcmd3.Parameters.AddWithValue("@Anno", anno)
        conn.Open()
        Dim result2 As Integer = dbcmd3.ExecuteNonQuery
        conn.Close()
        Dim n, j As Int16
        Dim Descrizione As String = ""
        ' The bar counts every employee, including skipped ones, because PB1.Value is advanced at
        ' the end of every iteration.
        PB1.Maximum = dsdip.Tables(0).Rows.Count
        Dim x As Int16
        For n = 0 To dsdip.Tables(0).Rows.Count - 1
            ' Skips employees whose column 7 date is before 1 January or whose column 6 date is
            ' after 31 December, which is no overlap with the year. The literals are
            ' day/month/year, so CDate relies on a day-first current culture. An empty date column
            ' makes CDate throw.
            If CDate(dsdip.Tables(0).Rows(n)(7).ToString) < CDate("01/01/" & anno) Or CDate(dsdip.Tables(0).Rows(n)(6).ToString) > CDate("31/12/" & anno) Then
            Else
                dsriep = New DataSet
                '(Tipo totale selezionato anno)
                sql = "SELECT * FROM Riepiloghi WHERE CognomeNome = @CognomeNome AND Anno = @Anno AND Azienda = @Azienda ORDER BY TipoTotale"
                ' Riepiloghi rows are matched by "column 1 column 2" as CognomeNome, and by column
                ' 9 as company, not by employee code.
                dbcmd = New SQLiteDataAdapter(sql, conn)
                dbcmd.SelectCommand.Parameters.AddWithValue("@CognomeNome", dsdip.Tables(0).Rows(n)(1).ToString & " " & dsdip.Tables(0).Rows(n)(2).ToString)
                dbcmd.SelectCommand.Parameters.AddWithValue("@Anno", CInt(anno))
                dbcmd.SelectCommand.Parameters.AddWithValue("@Azienda", dsdip.Tables(0).Rows(n)(9).ToString)
                dbcmd.Fill(dsriep, "Riepiloghi")
                Descrizione = ""
                ' Each group row holds the description, the sum of column 5 and the sum of column
                ' 9. There are 101 slots, so a 102nd description throws. k is the last used slot,
                ' and -1 means none.
                Dim Totali(100, 2) As String
                Dim k As Int16 = -1
                For j = 0 To dsriep.Tables(0).Rows.Count - 1
                    ' Only consecutive rows with equal column 4 are merged, so the grouping
                    ' depends on the ORDER BY TipoTotale placing equal descriptions next to each
                    ' other.
                    If dsriep.Tables(0).Rows(j)(4).ToString = Descrizione Then
                        ' The array holds strings, but + between a String and a Double adds
                        ' numerically and stores the result back as text. For example, "3.5"
                        ' followed by 2 becomes "5.5", using the current culture's decimal
                        ' separator.
                        Totali(k, 1) += CDbl(dsriep.Tables(0).Rows(j)(5).ToString)
                        If dsriep.Tables(0).Rows(j)(9).ToString <> "" Then
                            Totali(k, 2) += CDbl(dsriep.Tables(0).Rows(j)(9).ToString)
                        End If
                    Else
                        k += 1
                        Descrizione = dsriep.Tables(0).Rows(j)(4).ToString
                        Totali(k, 0) = Descrizione
                        Totali(k, 1) = dsriep.Tables(0).Rows(j)(5).ToString
                        If dsriep.Tables(0).Rows(j)(9).ToString <> "" Then
                            ' The first row of a group sets column 9 to "0" when it is empty.
                            ' Later rows with an empty column 9 add nothing.
                            Totali(k, 2) = dsriep.Tables(0).Rows(j)(9).ToString
                        Else
                            Totali(k, 2) = "0"
                        End If

                    End If
                Next
                ' Both values are declared once per employee and are set again on every path of
                ' the loop below.
                Dim Disponibile As Double = 0
                Dim Residuo As Double = 0
                For x = 0 To k
                    dsdisp = New DataSet
                    sql = "SELECT * FROM TotDisponibili WHERE CodiceAzienda = @Azienda AND CodDip = @CodDip AND Anno = @Anno AND Descrizione = @Descrizione"
                    dbcmd = New SQLiteDataAdapter(sql, conn)
                    dbcmd.SelectCommand.Parameters.AddWithValue("@Azienda", dsdip.Tables(0).Rows(n)(9).ToString)
                    dbcmd.SelectCommand.Parameters.AddWithValue("@CodDip", dsdip.Tables(0).Rows(n)(0).ToString)
                    dbcmd.SelectCommand.Parameters.AddWithValue("@Anno", anno)
                    dbcmd.SelectCommand.Parameters.AddWithValue("@Descrizione", Totali(x, 0))
                    ' Exactly one matching TotDisponibili row gives the available amount from its
                    ' column 5. Zero or several matches fall back to FDisponibile on the Assenze
                    ' rows with the same description.
                    dbcmd.Fill(dsdisp, "TotDisponibili")
                    'cerco il totale disponibile dal database
                    If dsdisp.Tables(0).Rows.Count = 1 Then
                        Disponibile = CDbl(dsdisp.Tables(0).Rows(0)(5).ToString)
                    Else
                        dsassenze = New DataSet
                        sql = "SELECT * FROM Assenze WHERE Descrizione = @Descrizione"
                        dbcmd = New SQLiteDataAdapter(sql, conn)
                        dbcmd.SelectCommand.Parameters.AddWithValue("@Descrizione", Totali(x, 0))
                        dbcmd.Fill(dsassenze, "Assenze")
                        'cerco nelle asenze dove è presente il campo aggiunto ai totali
                        Disponibile = FDisponibile(dsassenze)
                    End If
                    ' For Riposo Compensativo, the latest DifPrec row by Periodo replaces the
                    ' available amount and forces the residual to 0. Column 9 is not added. With
                    ' no DifPrec row, Rows(0) throws and the empty catch lets the normal
                    ' calculation run. The "zenvavo" option always uses the normal calculation.
                    If Totali(x, 0) = "Riposo Compensativo" And Opzione <> "zenvavo" Then 'Solo per il riposo compensativo
                        Dim dsDiff As New DataSet
                        dbcmd = New SQLiteDataAdapter("SELECT * FROM [DifPrec] WHERE CodDip = @CodDip Order By Periodo DESC", conn)
                        dbcmd.SelectCommand.Parameters.AddWithValue("@CodDip", dsdip.Tables(0).Rows(n)(0).ToString)
                        dbcmd.Fill(dsDiff, "DifPrec")
                        Try
                            Disponibile = CDbl(dsDiff.Tables(0).Rows(0)(3).ToString)
                            Residuo = 0
                            GoTo 44
                        Catch ex As Exception

                        End Try

                    End If
                    'se Voce è arrivata dall'esterno aggiungo il totale
                    If Totali(x, 2) <> "" Then
                        ' The summed column 9 is added on top of the available amount. For
                        ' example, 40 available plus 8 gives 48, and a total of 30.25 leaves a
                        ' residual of 17.75.
                        Disponibile += CDbl(Totali(x, 2))
                    End If
                    ' An available amount of 0 marks the description as having no allowance, so
                    ' the residual is stored as 0 instead of a negative number.
                    If Disponibile = 0 Then
                        'se Voce non è stato indicato il disponibile allora non faccio il calcolo del residuo
                        Residuo = 0
                    Else
                        Residuo = Disponibile - CDbl(Totali(x, 1))
                    End If

44:                 Totali(x, 1) = Round(CDbl(Totali(x, 1)), 2)
                    ' Totale and Disponibile are rounded to 2 decimals here, but Residuo is stored
                    ' unrounded, unlike in aggtot2.
                    Disponibile = Round(Disponibile, 2)
                    sql = "INSERT INTO Totali (CodiceAzienda, CodDip, CognomeNome, Anno, Descrizione, Totale, TotDisponibile, TotResiduo) VALUES (@Azienda, @CodDip, @CognomeNome, @Anno, @Descrizione, @Totale, @TotDisponibile, @TotResiduo)"
                    dbcmd3 = New SQLiteCommand(sql, conn)
                    dbcmd3.Parameters.AddWithValue("@Azienda", dsdip.Tables(0).Rows(n)(9).ToString)
                    dbcmd3.Parameters.AddWithValue("@CodDip", dsdip.Tables(0).Rows(n)(0).ToString)
                    dbcmd3.Parameters.AddWithValue("@CognomeNome", dsdip.Tables(0).Rows(n)(1).ToString & " " & dsdip.Tables(0).Rows(n)(2).ToString)
                    dbcmd3.Parameters.AddWithValue("@Anno", anno)
                    dbcmd3.Parameters.AddWithValue("@Descrizione", Totali(x, 0))
                    dbcmd3.Parameters.AddWithValue("@Totale", Totali(x, 1))
                    dbcmd3.Parameters.AddWithValue("@TotDisponibile", CStr(Disponibile))
                    dbcmd3.Parameters.AddWithValue("@TotResiduo", CStr(Residuo))
                    ' Try/Finally closes the connection even if the insert throws. The exception
                    ' still propagates and ends the whole rebuild.
                    conn.Open()
                    Try
                        result2 = dbcmd3.ExecuteNonQuery
                    Finally
                        conn.Close()
                    End Try
                Next
                ' The Alvitro option adds a Notturno row with the year's sum of column 7 of
                ' DettaglioStraordinari. Its available and residual values are empty. This query
                ' has no company filter.
                If Opzione = "Alvitro" Then
                    dsriep = New DataSet
                    sql = "SELECT * FROM DettaglioStraordinari WHERE CognomeNome = @CognomeNome AND Anno = @Anno"
                    dbcmd = New SQLiteDataAdapter(sql, conn)
                    dbcmd.SelectCommand.Parameters.AddWithValue("@CognomeNome", dsdip.Tables(0).Rows(n)(1).ToString & " " & dsdip.Tables(0).Rows(n)(2).ToString)
                    dbcmd.SelectCommand.Parameters.AddWithValue("@Anno", CInt(anno))
                    dbcmd.Fill(dsriep, "DettaglioStraordinari")
                    Dim Notturno As Double = 0
                    For x = 0 To dsriep.Tables(0).Rows.Count - 1
                        Notturno += dsriep.Tables(0).Rows(x)(7)
                    Next
                    sql = "INSERT INTO Totali (CodiceAzienda, CodDip, CognomeNome, Anno, Descrizione, Totale, TotDisponibile, TotResiduo) VALUES (@Azienda, @CodDip, @CognomeNome, @Anno, @Descrizione, @Totale, @TotDisponibile, @TotResiduo)"
                    dbcmd3 = New SQLiteCommand(sql, conn)
                    dbcmd3.Parameters.AddWithValue("@Azienda", dsdip.Tables(0).Rows(n)(9).ToString)
                    dbcmd3.Parameters.AddWithValue("@CodDip", dsdip.Tables(0).Rows(n)(0).ToString)
                    dbcmd3.Parameters.AddWithValue("@CognomeNome", dsdip.Tables(0).Rows(n)(1).ToString & " " & dsdip.Tables(0).Rows(n)(2).ToString)
                    dbcmd3.Parameters.AddWithValue("@Anno", anno)
                    dbcmd3.Parameters.AddWithValue("@Descrizione", "Notturno")
                    dbcmd3.Parameters.AddWithValue("@Totale", CStr(Notturno))
                    dbcmd3.Parameters.AddWithValue("@TotDisponibile", "")
                    dbcmd3.Parameters.AddWithValue("@TotResiduo", "")
                    conn.Open()
                    result2 = dbcmd3.ExecuteNonQuery
                    conn.Close()
                End If
            End If
            ' Advanced for skipped employees too, so the bar reaches Maximum.
            PB1.Value = n + 1
        Next n
    End Sub
    ''' <summary>
    ''' Same rebuild as aggtot, but for a twelve-month period from MeseIniziale to the month before
    ''' it in the next year. The period is stored in Totali and looked up in TotDisponibili under
    ''' both years joined together.
    ''' </summary>
    Sub aggtot2(ByVal anno As String) 'Per le aziende che hanno totalizzazione non da gennaio
        Dim AnnoSucc As Int16 = CInt(anno) + 1
        Dim AnnoPrec As Int16 = CInt(anno)
        Dim MeseI As Int16 = CInt(MeseIniziale)
        Dim MeseF As Int16 = CInt(MeseIniziale) - 1
        ' A selected month earlier than MeseIniziale belongs to a period that began the year
        ' before. For example, with MeseIniziale 4 and year 2024, month 2 gives AnnoPrec 2023,
        ' AnnoSucc 2024 and anno "20232024", while month 5 gives "20242025".
        If CInt(ComboBox3.Text) < CInt(MeseIniziale) Then 'se è minore vuol dire che è anno successivo
            AnnoSucc = AnnoPrec
            AnnoPrec = AnnoPrec - 1
            anno = CStr(AnnoPrec) & CStr(AnnoSucc)
        Else
            anno = CStr(AnnoPrec) & CStr(AnnoSucc)
        End If
        Dim sql As String
        Dim conn As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & PercorsoDatabase)
        Dim dbcmd As SQLiteDataAdapter
        sql = "SELECT * FROM Dipendenti WHERE Azienda = @Azienda"
        Dim dsdip, dsriep, dsassenze, dsdisp As DataSet
        dbcmd = New SQLiteDataAdapter(sql, conn)
        dbcmd.SelectCommand.Parameters.AddWithValue("@Azienda", pivaSel)
        dsdip = New DataSet
        dbcmd.Fill(dsdip, "Dipendenti")
        ' The delete uses the joined period key, so only rows of this period are replaced.
        sql = "DELETE FROM Totali WHERE CodiceAzienda = @Azienda AND ANNO = @Anno"
        Dim dbcmd3 As New SQLiteCommand(sql, conn)
        dbcmd3.Parameters.AddWithValue("@Azienda", pivaSel)
        dbcmd3.Parameters.AddWithValue("@Anno", anno)
        conn.Open()
        Dim result2 As Integer = dbcmd3.ExecuteNonQuery
        conn.Close()
        Dim n, j As Int16
        Dim Descrizione As String = ""
        PB1.Maximum = dsdip.Tables(0).Rows.Count
        Dim x As Int16
        For n = 0 To dsdip.Tables(0).Rows.Count - 1
            ' Same overlap test as aggtot, but against the 1st of MeseI of AnnoPrec and the 28th
            ' of MeseF of AnnoSucc. A column 6 date from the 29th to the 31st of month MeseF
            ' counts as outside the period. Parsing needs a day-first culture.
            If CDate(dsdip.Tables(0).Rows(n)(7).ToString) < CDate("01/" & CStr(MeseI) & "/" & CStr(AnnoPrec)) Or CDate(dsdip.Tables(0).Rows(n)(6).ToString) > CDate("28/" & CStr(MeseF) & "/" & CStr(AnnoSucc)) Then
            Else
                dsriep = New DataSet
                '(Tipo totale selezionato anno)
                sql = "SELECT * FROM Riepiloghi WHERE CognomeNome = @CognomeNome AND Anno >= @AnnoPrec AND Anno <= @AnnoSucc AND Azienda = @Azienda ORDER BY TipoTotale"
                ' The query takes both whole years. The loop below drops the months outside the
                ' period.
                dbcmd = New SQLiteDataAdapter(sql, conn)
                dbcmd.SelectCommand.Parameters.AddWithValue("@CognomeNome", dsdip.Tables(0).Rows(n)(1).ToString & " " & dsdip.Tables(0).Rows(n)(2).ToString)
                dbcmd.SelectCommand.Parameters.AddWithValue("@AnnoPrec", AnnoPrec)
                dbcmd.SelectCommand.Parameters.AddWithValue("@AnnoSucc", AnnoSucc)
                dbcmd.SelectCommand.Parameters.AddWithValue("@Azienda", dsdip.Tables(0).Rows(n)(9).ToString)
                dbcmd.Fill(dsriep, "Riepiloghi")
                Descrizione = ""
                Dim Totali(100, 2) As String
                Dim k As Int16 = -1
                For j = 0 To dsriep.Tables(0).Rows.Count - 1
                    ' Column 2 is the row's year and column 3 its month. For example, with MeseI
                    ' 4, rows of AnnoPrec for January to March and rows of AnnoSucc for April to
                    ' December are skipped. GoTo 13 jumps to Next and acts as a continue.
                    If CDbl(dsriep.Tables(0).Rows(j)(2).ToString) = AnnoPrec Then
                        If CInt(dsriep.Tables(0).Rows(j)(3).ToString) < MeseI Then GoTo 13
                    Else
                        If CInt(dsriep.Tables(0).Rows(j)(3).ToString) > MeseF Then GoTo 13
                    End If
                    ' Grouping works as in aggtot. Skipped rows do not reset Descrizione, so
                    ' matching rows on either side of them still merge.
                    If dsriep.Tables(0).Rows(j)(4).ToString = Descrizione Then
                        Totali(k, 1) += CDbl(dsriep.Tables(0).Rows(j)(5).ToString)
                        If dsriep.Tables(0).Rows(j)(9).ToString <> "" Then
                            Totali(k, 2) += CDbl(dsriep.Tables(0).Rows(j)(9).ToString)
                        End If
                    Else
                        k += 1
                        Descrizione = dsriep.Tables(0).Rows(j)(4).ToString
                        Totali(k, 0) = Descrizione
                        Totali(k, 1) = dsriep.Tables(0).Rows(j)(5).ToString
                        If dsriep.Tables(0).Rows(j)(9).ToString <> "" Then
                            Totali(k, 2) = dsriep.Tables(0).Rows(j)(9).ToString
                        Else
                            Totali(k, 2) = "0"
                        End If
                    End If
13:
                Next
                Dim Disponibile As Double = 0
                Dim Residuo As Double = 0
                For x = 0 To k
                    dsdisp = New DataSet
                    ' The available amount is looked up under the joined period key, such as
                    ' "20232024", not under a single year.
                    sql = "SELECT * FROM TotDisponibili WHERE CodiceAzienda = @Azienda AND CodDip = @CodDip AND Anno = @Anno AND Descrizione = @Descrizione"
                    dbcmd = New SQLiteDataAdapter(sql, conn)
                    dbcmd.SelectCommand.Parameters.AddWithValue("@Azienda", dsdip.Tables(0).Rows(n)(9).ToString)
                    dbcmd.SelectCommand.Parameters.AddWithValue("@CodDip", dsdip.Tables(0).Rows(n)(0).ToString)
                    dbcmd.SelectCommand.Parameters.AddWithValue("@Anno", anno)
                    dbcmd.SelectCommand.Parameters.AddWithValue("@Descrizione", Totali(x, 0))
                    dbcmd.Fill(dsdisp, "TotDisponibili")
                    'cerco il totale disponibile dal database
                    If dsdisp.Tables(0).Rows.Count = 1 Then
                        Disponibile = CDbl(dsdisp.Tables(0).Rows(0)(5).ToString)
                    Else
                        dsassenze = New DataSet
                        sql = "SELECT * FROM Assenze WHERE Descrizione = @Descrizione"
                        dbcmd = New SQLiteDataAdapter(sql, conn)
                        dbcmd.SelectCommand.Parameters.AddWithValue("@Descrizione", Totali(x, 0))
                        dbcmd.Fill(dsassenze, "Assenze")
                        'cerco nelle asenze dove è presente il campo aggiunto ai totali
                        Disponibile = FDisponibile(dsassenze)
                    End If
                    ' Unlike aggtot, this branch applies to every Opzione. It looks up the DifPrec
                    ' row for the month before the selected one, not the latest row.
                    If Totali(x, 0) = "Riposo Compensativo" Then 'Solo per il riposo compensativo

                        Dim DataInizio As String
                        Dim dsdiff As New DataSet
                        ' The reference date is the first of the selected month minus one day,
                        ' which is the last day of the previous month. It is built from ComboBox2
                        ' and ComboBox3, not from AnnoPrec.
                        Dim DataRif As Date = CDate("01/" & ComboBox3.Text & "/" & ComboBox2.Text)
                        DataRif = DataRif.AddDays(-1)
                        ' Builds the Periodo key as year and month. Month 3 of 2024 first gives
                        ' "20243", five characters, and is padded to "202403", while December
                        ' gives "202412" directly.
                        DataInizio = CInt(DataRif.Year) & CInt(DataRif.Month)
                        If DataInizio.Length = 5 Then
                            DataInizio = CInt(DataRif.Year) & "0" & CInt(DataRif.Month)
                        End If
                        dbcmd = New SQLiteDataAdapter("SELECT * FROM [DifPrec] WHERE CodDip = @CodDip AND Periodo = @Periodo", conn)
                        dbcmd.SelectCommand.Parameters.AddWithValue("@CodDip", dsdip.Tables(0).Rows(n)(0).ToString)
                        dbcmd.SelectCommand.Parameters.AddWithValue("@Periodo", DataInizio)
                        dbcmd.Fill(dsdiff, "DifPrec")
                        Try
                            ' DifPrec replaces the amount only when no allowance was found.
                            ' Otherwise Rows(0) is never read, so Residuo is set to 0 and column 9
                            ' is skipped whether a DifPrec row exists or not. A missing row with a
                            ' zero amount throws, and the catch falls through to the normal
                            ' calculation.
                            If Disponibile = 0 Then
                                Disponibile = CDbl(dsdiff.Tables(0).Rows(0)(3).ToString) ' la differenza della causale sarà coperta alla fine 
                            End If
                            Residuo = 0
                            GoTo 44
                        Catch ex As Exception

                        End Try

                    End If
                    ' The column 9 sum is never "", because the grouping always sets it, so it is
                    ' always added.
                    If Totali(x, 2) <> "" Then
                        Disponibile += CDbl(Totali(x, 2))
                    End If
                    If Disponibile = 0 Then
                        'se Voce non è stato indicato il disponibile allora non faccio il calcolo del residuo
                        Residuo = 0
                    Else
                        Residuo = Disponibile - CDbl(Totali(x, 1))
                    End If

44:                 Totali(x, 1) = Round(CDbl(Totali(x, 1)), 2)
                    Disponibile = Round(Disponibile, 2)
                    ' All three values are rounded to 2 decimals before they are stored as text.
                    Residuo = Round(Residuo, 2)
                    sql = "INSERT INTO Totali (CodiceAzienda, CodDip, CognomeNome, Anno, Descrizione, Totale, TotDisponibile, TotResiduo) VALUES (@Azienda, @CodDip, @CognomeNome, @Anno, @Descrizione, @Totale, @TotDisponibile, @TotResiduo)"
                    dbcmd3 = New SQLiteCommand(sql, conn)
                    dbcmd3.Parameters.AddWithValue("@Azienda", dsdip.Tables(0).Rows(n)(9).ToString)
                    dbcmd3.Parameters.AddWithValue("@CodDip", dsdip.Tables(0).Rows(n)(0).ToString)
                    dbcmd3.Parameters.AddWithValue("@CognomeNome", dsdip.Tables(0).Rows(n)(1).ToString & " " & dsdip.Tables(0).Rows(n)(2).ToString)
                    dbcmd3.Parameters.AddWithValue("@Anno", anno)
                    dbcmd3.Parameters.AddWithValue("@Descrizione", Totali(x, 0))
                    dbcmd3.Parameters.AddWithValue("@Totale", Totali(x, 1))
                    dbcmd3.Parameters.AddWithValue("@TotDisponibile", CStr(Disponibile))
                    dbcmd3.Parameters.AddWithValue("@TotResiduo", CStr(Residuo))
                    ' This insert has no Try/Finally, so an exception leaves the connection open
                    ' and ends the rebuild.
                    conn.Open()
                    result2 = dbcmd3.ExecuteNonQuery
                    conn.Close()
                Next x
            End If
            ' Advanced for every employee, skipped or not, so the bar ends at Maximum.
            PB1.Value = n + 1
        Next n
    End Sub
End Class
