Public Class Form10

    ' Site of the employee's restaurant (Dipendenti.Nota1), set by the windows that open the timecard.
    Friend sederistorazione As String = ""
    ' Employee, year and month of the rows in the grid, kept from the last load so that a save
    ' writes the month that is shown even if the combos were changed since.
    Private codCaricato As String = ""
    Private annoCaricato As String = ""
    Private meseCaricato As String = ""
    ' True while the window itself fills the site boxes, so they are not copied back into a day.
    Private caricamento As Boolean = False

    Private Sub Form10_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Form14 reloads this window after saving an absence while it is open.
        Form1.cartelapert = True
        ' The month of the main window, so that the windows that fill in the employee can press
        ' Button2 at once.
        If ComboBox4.Text = "" Then ComboBox4.Text = Form1.ComboBox3.Text
        If ComboBox5.Text = "" Then ComboBox5.Text = Form1.ComboBox2.Text
    End Sub

    Private Sub Form10_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        Form1.cartelapert = False
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The employees window in pick mode "1" fills the header and presses Button2.
        Form8.Show()
        Form8.Focus()
        Form8.TextBox6.Text = "1"
    End Sub

    ''' <summary>
    ''' Loads the employee's month; a month never opened gets its rows first, one per day.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If TextBox17.Text = "" Or ComboBox4.Text = "" Or ComboBox5.Text = "" Then
            MsgBox("Selezionare il lavoratore, il mese e l'anno")
            Exit Sub
        End If
        codCaricato = TextBox17.Text
        annoCaricato = ComboBox5.Text
        meseCaricato = ComboBox4.Text
        Dim ds As DataSet = Form1.SelezionaParametri("SELECT ID FROM Cartellino WHERE CodDip = @coddip AND Anno = @anno AND Mese = @mese", _
                                                     "@coddip", CInt(codCaricato), "@anno", CInt(annoCaricato), "@mese", CInt(meseCaricato))
        If ds.Tables(0).Rows.Count = 0 Then
            Form1.creaCart(CShort(annoCaricato), CShort(meseCaricato), codCaricato)
        End If
        aggiorna()
        ' "Ricalcola tutti i cartellini" (Form1.RicalcolaCartellini.vb) loads every employee's month through this
        ' button: then the month is recomputed and saved too.
        If Form1.tuttincongrui Then salva()
    End Sub

    ''' <summary>
    ''' Shows the loaded month's Cartellino rows. Punches, absences, notes and sites are edited in
    ''' the grid; the hours are written by the save.
    ''' </summary>
    Public Sub aggiorna()
        If codCaricato = "" Then Exit Sub
        Dim ds As DataSet = Form1.SelezionaParametri("SELECT ID, Giorno, GiornoSet, entrata1, uscita1, entrata2, uscita2, entrata3, uscita3, Ordinarie, TipoStraord, Straordinarie, " _
                                                     & "Assenza1, OreAss1, Assenza2, OreAss2, Note, Loc1, Loc2, Loc3 FROM Cartellino WHERE CodDip = @coddip AND Anno = @anno AND Mese = @mese ORDER BY Giorno", _
                                                     "@coddip", CInt(codCaricato), "@anno", CInt(annoCaricato), "@mese", CInt(meseCaricato))
        caricamento = True
        DataGridView1.DataSource = ds.Tables(0)
        DataGridView1.Columns("ID").Visible = False
        Dim intestazioni() As String = {"", "Giorno", "", "Entrata 1", "Uscita 1", "Entrata 2", "Uscita 2", "Entrata 3", "Uscita 3", "Ordinarie", "Tipo straord.", "Straordinari", _
                                        "Assenza 1", "Ore ass. 1", "Assenza 2", "Ore ass. 2", "Note", "Sede 1", "Sede 2", "Sede 3"}
        For i As Integer = 1 To intestazioni.Length - 1
            DataGridView1.Columns(i).HeaderText = intestazioni(i)
        Next
        For Each calcolata As String In {"Giorno", "GiornoSet", "Ordinarie", "TipoStraord", "Straordinarie"}
            DataGridView1.Columns(calcolata).ReadOnly = True
        Next
        DataGridView1.AutoResizeColumns()
        ' No day is chosen after a load: the site boxes keep what the opener puts there.
        DataGridView1.CurrentCell = Nothing
        caricamento = False
    End Sub

    ''' <summary>
    ''' The site boxes show the sites of the chosen day.
    ''' </summary>
    Private Sub DataGridView1_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.CurrentCellChanged
        If DataGridView1.CurrentRow Is Nothing Or caricamento Then Exit Sub
        caricamento = True
        TextBox55.Text = DataGridView1.CurrentRow.Cells("Loc1").Value.ToString
        TextBox54.Text = DataGridView1.CurrentRow.Cells("Loc2").Value.ToString
        TextBox53.Text = DataGridView1.CurrentRow.Cells("Loc3").Value.ToString
        caricamento = False
    End Sub

    ''' <summary>
    ''' A site typed or picked in Form81 goes into the chosen day: TextBox55 is Loc1, TextBox54
    ''' Loc2, TextBox53 Loc3.
    ''' </summary>
    Private Sub Sedi_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox55.TextChanged, TextBox54.TextChanged, TextBox53.TextChanged
        If caricamento Or DataGridView1.CurrentRow Is Nothing Then Exit Sub
        Dim colonna As String = If(sender Is TextBox55, "Loc1", If(sender Is TextBox54, "Loc2", "Loc3"))
        DataGridView1.CurrentRow.Cells(colonna).Value = CType(sender, TextBox).Text
    End Sub

    Private Sub Sedi_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox55.DoubleClick, TextBox54.DoubleClick, TextBox53.DoubleClick
        ' Any formselezionato but "1" makes Form81 write into this window's box casellina.
        Form81.formselezionato = "10"
        Form81.casellina = If(sender Is TextBox55, "1", If(sender Is TextBox54, "2", "3"))
        Form81.Show()
        Form81.Focus()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If codCaricato = "" Then
            MsgBox("Caricare prima il cartellino")
            Exit Sub
        End If
        salva()
        Form1.aggiornaIncongrui()
        MsgBox("Cartellino salvato")
    End Sub

    ''' <summary>
    ''' Recomputes every day of the loaded month and stores it: each day goes through Form1's
    ''' Ricalcola with the hours the schedule expects, with the import's rules for holidays, days
    ''' off and days that don't add up (Form1.ImportaCsvGiornalieri.vb AggiornamentoDiverso); then the month's
    ''' Incongruenze row, the overtime chain (AggiornaStraordinari) and the Presenze and Riepiloghi
    ''' rows the main window lists.
    ''' </summary>
    Friend Sub salva()
        If codCaricato = "" Then Exit Sub
        DataGridView1.EndEdit()
        Dim tabella As DataTable = CType(DataGridView1.DataSource, DataTable)
        Dim coddip As Integer = CInt(codCaricato)
        Dim anno As Integer = CInt(annoCaricato)
        Dim mese As Integer = CInt(meseCaricato)

        ' The weekly schedule as the import reads it: ss is the length of the two shifts; in the
        ' weekday columns "x" is a full day, a number fixed hours and an empty cell a day off.
        Dim ss As Double = 0
        Dim giCongrui(6), comp(6) As Boolean
        Dim complFest(6) As Double
        Dim orari As DataSet = Form1.SelezionaParametri("SELECT * FROM OrariLavoro WHERE ID = @id", "@id", TextBox18.Text)
        If orari.Tables(0).Rows.Count > 0 Then
            Dim row1 As DataRow = orari.Tables(0).Rows(0)
            If IsDate(row1(3).ToString) And IsDate(row1(4).ToString) Then
                ss = Ore2Double(row1(4).ToString) - Ore2Double(row1(3).ToString) + Ore2Double(row1(2).ToString) - Ore2Double(row1(1).ToString)
            ElseIf IsDate(row1(2).ToString) And IsDate(row1(1).ToString) Then
                ss = Ore2Double(row1(2).ToString) - Ore2Double(row1(1).ToString)
            End If
            ss = Form1.arrotonda(ss)
            If ss < 0 Then ss = ss + 24
            For k As Integer = 0 To 6
                If row1(k + 5).ToString = "x" Then
                    giCongrui(k) = True
                ElseIf row1(k + 5).ToString <> "" Then
                    comp(k) = True
                    complFest(k) = CDbl(row1(k + 5).ToString)
                End If
            Next
        End If
        ' A holiday on a day the schedule leaves free is paid the CompFest hours of the
        ' Qualifica: Giorno1 when the next day is free too, Giorno2 otherwise.
        Dim imp1, imp2 As Double
        Dim compFest As DataSet = Form1.SelezionaParametri("SELECT * FROM CompFest WHERE Qualifica = @qualifica", "@qualifica", TextBox15.Text)
        If compFest.Tables(0).Rows.Count > 0 Then
            imp1 = Numero(compFest.Tables(0).Rows(0)(2))
            imp2 = Numero(compFest.Tables(0).Rows(0)(3))
        End If
        Dim festivi As DataSet = Form1.SelezionaParametri("SELECT Giorno FROM Festivi WHERE Mese = @mese", "@mese", mese)
        ' Nota2 is the employee's short-day threshold, read for Ricalcola as Form1.RicalcoloGiorno.vb does.
        Dim codult As Integer = 0
        Try
            codult = CInt(Form1.SelezionaParametri("SELECT Nota2 FROM Dipendenti WHERE ID = @id", "@id", coddip).Tables(0).Rows(0)(0))
        Catch ex As Exception
        End Try

        Dim oggi As Date = Date.Today
        Dim incongrui As String = ""
        For Each riga As DataRow In tabella.Rows
            Dim giorno As Integer = CInt(riga("Giorno"))
            Dim g As Integer = Form1.GiornoSettimana2(giorno, mese, anno)
            Dim pieno As Boolean = giCongrui(g)
            Dim fisso As Boolean = comp(g)
            Dim oreFisse As Double = complFest(g)
            Dim oreGiorno As Double = ss
            If TextBox40.Text <> "" Then
                ' A day of the employee's monthly schedule replaces the weekly one, as in the
                ' InOut import (Form1.ImportaReport.vb): its times give a full day, else its Ore fixed hours,
                ' else a day off.
                Dim mensile As DataSet = Form1.SelezionaParametri("SELECT * FROM OrariMensili WHERE Anno = @anno AND Mese = @mese AND Giorno = @giorno AND Descrizione = @descrizione", _
                                                                  "@anno", anno, "@mese", mese, "@giorno", giorno, "@descrizione", TextBox40.Text)
                If mensile.Tables(0).Rows.Count = 1 Then
                    Dim m As DataRow = mensile.Tables(0).Rows(0)
                    oreGiorno = 0
                    If IsDate(m(8).ToString) And IsDate(m(9).ToString) Then
                        oreGiorno = Ore2Double(m(9).ToString) - Ore2Double(m(8).ToString) + Ore2Double(m(7).ToString) - Ore2Double(m(6).ToString)
                    ElseIf IsDate(m(6).ToString) And IsDate(m(7).ToString) Then
                        oreGiorno = Ore2Double(m(7).ToString) - Ore2Double(m(6).ToString)
                    End If
                    oreGiorno = Form1.arrotonda(oreGiorno)
                    If oreGiorno < 0 Then oreGiorno = oreGiorno + 24
                    pieno = oreGiorno <> 0
                    fisso = oreGiorno = 0 And m(10).ToString <> ""
                    oreFisse = If(fisso, Numero(m(10)), 0)
                End If
            End If
            Dim attese As Double = If(pieno, oreGiorno, If(fisso, oreFisse, 0))
            Dim vett() As String = Form1.Ricalcola(riga("entrata1").ToString, riga("uscita1").ToString, riga("entrata2").ToString, riga("uscita2").ToString, _
                                                   riga("entrata3").ToString, riga("uscita3").ToString, attese, g.ToString, coddip.ToString, codult, 0)
            Dim ordinarie As Double = CDbl(vett(0))
            Dim straordinarie As Double = CDbl(vett(1))
            Dim festivo As Boolean = False
            For Each f As DataRow In festivi.Tables(0).Rows
                If CInt(f(0)) = giorno Then festivo = True
            Next
            If festivo Then
                ' On a holiday every worked hour is overtime, and the day is absence "Festivo"
                ' for the hours the schedule gives it, unless another absence was entered.
                straordinarie = straordinarie + ordinarie
                ordinarie = 0
                If riga("Assenza1").ToString = "" Or riga("Assenza1").ToString = "Festivo" Then
                    riga("Assenza1") = "Festivo"
                    If fisso Then
                        riga("OreAss1") = oreFisse
                    ElseIf pieno Then
                        riga("OreAss1") = oreGiorno
                    Else
                        Dim dopo As Integer = (g + 1) Mod 7
                        riga("OreAss1") = If(Not giCongrui(dopo) And Not comp(dopo), imp1, imp2)
                    End If
                End If
            ElseIf Not pieno And Not fisso Then
                ' On a day off every worked hour is overtime.
                straordinarie = straordinarie + ordinarie
                ordinarie = 0
            Else
                ' A working day adds up when ordinary hours plus absences give the day's hours or
                ' its fixed hours; days from today on in the current month are not checked yet.
                Dim totale As Double = ordinarie + Numero(riga("OreAss1")) + Numero(riga("OreAss2"))
                If totale <> oreGiorno And Not (totale = oreFisse And oreFisse <> 0) Then
                    If Not (oggi.Year = anno And oggi.Month = mese And oggi.Day <= giorno) Then
                        incongrui = incongrui & giorno & ", "
                    End If
                End If
            End If
            riga("Ordinarie") = ordinarie
            riga("Straordinarie") = straordinarie
            Form1.AggiornaParametri("UPDATE Cartellino SET entrata1 = @e1, uscita1 = @u1, entrata2 = @e2, uscita2 = @u2, entrata3 = @e3, uscita3 = @u3, " _
                                    & "Ordinarie = @ordinarie, Straordinarie = @straordinarie, Assenza1 = @assenza1, OreAss1 = @oreass1, Assenza2 = @assenza2, OreAss2 = @oreass2, " _
                                    & "Note = @note, Loc1 = @loc1, Loc2 = @loc2, Loc3 = @loc3 WHERE ID = @id", _
                                    "@e1", riga("entrata1").ToString, "@u1", riga("uscita1").ToString, "@e2", riga("entrata2").ToString, "@u2", riga("uscita2").ToString, _
                                    "@e3", riga("entrata3").ToString, "@u3", riga("uscita3").ToString, "@ordinarie", ordinarie, "@straordinarie", straordinarie, _
                                    "@assenza1", riga("Assenza1").ToString, "@oreass1", Numero(riga("OreAss1")), "@assenza2", riga("Assenza2").ToString, "@oreass2", Numero(riga("OreAss2")), _
                                    "@note", riga("Note").ToString, "@loc1", riga("Loc1").ToString, "@loc2", riga("Loc2").ToString, "@loc3", riga("Loc3").ToString, "@id", riga("ID"))
        Next

        Form1.AggiornaParametri("DELETE FROM Incongruenze WHERE CodDip = @coddip AND Anno = @anno AND Mese = @mese", "@coddip", coddip, "@anno", anno, "@mese", mese)
        If incongrui <> "" Then
            Form1.AggiornaParametri("INSERT INTO Incongruenze (CodDip, Anno, Mese, GiorniNonCongrui) VALUES (@coddip, @anno, @mese, @giorni)", _
                                    "@coddip", coddip, "@anno", anno, "@mese", mese, "@giorni", incongrui)
        End If
        Form1.AggiornaStraordinari(coddip, TextBox13.Text & " " & TextBox12.Text, mese, anno, TextBox15.Text)
        scriviPresenze(tabella, coddip, anno, mese)
        aggiorna()
    End Sub

    ''' <summary>
    ''' Nothing else in the program writes Presenze and Riepiloghi, which the main window lists
    ''' (Form1.ArrotondamentiEGriglie.vb aggiorna). The month's rows of the employee are written again: one per kind
    ''' of hours, "ordinarie", "straordinarie" and each absence by name; in Presenze day i is in
    ''' column [i] (column i + 5) and Tot is the month's total, in Riepiloghi Ore is the total and
    ''' Maturato 0: nothing accrues hours month by month (Form86 sums both columns).
    ''' </summary>
    Private Sub scriviPresenze(ByVal tabella As DataTable, ByVal coddip As Integer, ByVal anno As Integer, ByVal mese As Integer)
        Dim dipendente As DataRow = Form1.SelezionaParametri("SELECT Azienda, Qualifica, PosInail FROM Dipendenti WHERE ID = @id", "@id", coddip).Tables(0).Rows(0)
        Dim nominativo As String = TextBox13.Text & " " & TextBox12.Text
        Dim tipi As New List(Of String) From {"ordinarie", "straordinarie"}
        Dim ore As New Dictionary(Of String, Double())
        ore("ordinarie") = New Double(31) {}
        ore("straordinarie") = New Double(31) {}
        For Each riga As DataRow In tabella.Rows
            Dim giorno As Integer = CInt(riga("Giorno"))
            ore("ordinarie")(giorno) += Numero(riga("Ordinarie"))
            ore("straordinarie")(giorno) += Numero(riga("Straordinarie"))
            For Each n As String In {"1", "2"}
                Dim causale As String = riga("Assenza" & n).ToString
                If causale <> "" Then
                    If Not ore.ContainsKey(causale) Then
                        tipi.Add(causale)
                        ore(causale) = New Double(31) {}
                    End If
                    ore(causale)(giorno) += Numero(riga("OreAss" & n))
                End If
            Next
        Next

        Form1.AggiornaParametri("DELETE FROM Presenze WHERE CodDip = @coddip AND Anno = @anno AND Mese = @mese", "@coddip", coddip, "@anno", anno, "@mese", mese)
        Form1.AggiornaParametri("DELETE FROM Riepiloghi WHERE CognomeNome = @nome AND Anno = @anno AND Mese = @mese AND Azienda = @azienda", _
                                "@nome", nominativo, "@anno", anno, "@mese", mese, "@azienda", dipendente(0).ToString)
        Dim colonne As String = ""
        Dim valori As String = ""
        For i As Integer = 1 To 31
            colonne = colonne & ", [" & i & "]"
            valori = valori & ", @g" & i
        Next
        For Each tipo As String In tipi
            Dim totale As Double = Math.Round(ore(tipo).Sum(), 2)
            If totale = 0 And tipo <> "ordinarie" And tipo <> "straordinarie" Then Continue For
            ' Day cells are text with the decimal comma, as the main window shows and converts them.
            Dim parametri As New List(Of Object) From {"@coddip", coddip, "@nome", nominativo, "@anno", anno, "@mese", mese, "@tipo", tipo, _
                                                       "@tot", totale.ToString, "@azienda", dipendente(0).ToString, "@qualifica", dipendente(1).ToString, _
                                                       "@posinail", dipendente(2).ToString}
            For i As Integer = 1 To 31
                parametri.Add("@g" & i)
                parametri.Add(Math.Round(ore(tipo)(i), 2).ToString)
            Next
            Form1.AggiornaParametri("INSERT INTO Presenze (CodDip, CognomeNome, Anno, Mese, RigaOre" & colonne & ", Tot, Azienda, Qualifica, PosInail) " _
                                    & "VALUES (@coddip, @nome, @anno, @mese, @tipo" & valori & ", @tot, @azienda, @qualifica, @posinail)", parametri.ToArray())
            Form1.AggiornaParametri("INSERT INTO Riepiloghi (CognomeNome, Anno, Mese, TipoTotale, Ore, Azienda, Qualifica, PosInail, Maturato) " _
                                    & "VALUES (@nome, @anno, @mese, @tipo, @ore, @azienda, @qualifica, @posinail, 0)", _
                                    "@nome", nominativo, "@anno", anno, "@mese", mese, "@tipo", tipo, "@ore", totale, _
                                    "@azienda", dipendente(0).ToString, "@qualifica", dipendente(1).ToString, "@posinail", dipendente(2).ToString)
        Next
    End Sub

    Private Function Numero(ByVal valore As Object) As Double
        If IsDBNull(valore) OrElse valore.ToString = "" Then Return 0
        Return CDbl(valore)
    End Function

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' The single-absence window for this employee, filled as the employees window fills it in
        ' pick mode "2".
        Form14.Show()
        Form14.TextBox4.Text = TextBox17.Text
        Form14.TextBox5.Text = TextBox18.Text
        Form14.TextBox7.Text = TextBox13.Text & " " & TextBox12.Text
        Form14.Focus()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If codCaricato = "" Then
            MsgBox("Caricare prima il cartellino")
            Exit Sub
        End If
        Form17.Show()
        Form17.TextBox1.Text = annoCaricato
        Form17.TextBox2.Text = meseCaricato
        Form17.TextBox3.Text = codCaricato
        Form17.aggiorna()
        Form17.Focus()
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        If codCaricato = "" Then
            MsgBox("Caricare prima il cartellino")
            Exit Sub
        End If
        ' The timecard goes as the HTML page of the grid, written by the grid export.
        Dim file As String = IO.Path.Combine(Application.StartupPath, "Cartellino " & meseCaricato & "-" & annoCaricato & ".html")
        Dim esporta As New EvvaTo.Windows.Forms.Export.Html.DGVEHtmlExporter()
        esporta.Export(DataGridView1, file)
        ' An e-mail window left open by a failed send is closed, so that its Load fills it anew.
        Form41.Close()
        Form41.TextBox4.Text = file
        Form41.Show()
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Form82.Show()
        Form82.Focus()
    End Sub

    ''' <summary>
    ''' The date part is ignored and seconds count, e.g. 08:30:00 gives 8.5.
    ''' </summary>
    Public Function Ore2Double(ByVal tempo As Date) As Double
        Dim ore, minuti, secondi As Short
        Dim risultato As Double
        ore = tempo.Hour
        minuti = tempo.Minute
        secondi = tempo.Second
        risultato = ore + (minuti / 60) + (secondi / 3600)
        Return Math.Round(risultato, 8)
    End Function

    Function DaCentAMin(ByVal valore As String) As Integer
        'Trasforma da 8.5 a 510 minuti
        Dim val As Double
        If valore = "" Then
            val = 0
        Else
            val = valore
        End If
        Dim tempoAppoggio As String = Form1.convertiInMinuti(val.ToString)
        Dim minuti As String() = tempoAppoggio.Split(Form1.SeparatoreTempo)
        Dim dd As Integer = minuti(0) * 60
        dd = dd + minuti(1)
        Return dd
    End Function

    Function DaMinAOra(ByVal valore As String) As String
        'Trasforma da 510 minuti a 8:30
        Dim minuti As Integer = 0
        If valore <> "" Then minuti = CInt(valore)
        Return (minuti \ 60) & Form1.SeparatoreTempo & (minuti Mod 60).ToString("00")
    End Function

End Class
