' Saves the employee record edited in this form into the SQLite table Dipendenti, and also
' provides the employee list filter, a grid copy and a few control toggles. The save button
' validates the fields and reads the existing row by ID. It then runs either an UPDATE or, once
' the terminal code is known to be unused, an INSERT. After that it updates the AssegnaTurni row
' for the terminal code, deletes the AssenzeGiorni rows before the hire day and, when
' Form1.Opzione selects it, rebuilds the orarilavoro row from commesseorari. Every query opens the
' database at Form1.PercorsoDatabase, and the list filter relies on the form-level Table and dv.
Imports System.IO
Imports System.Data.SQLite

Imports System.Drawing.Printing
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices

Partial Public Class Form8
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validates and persists the employee. Each Exit Try below leaves only the inner Try, so a
    ''' rejected input still reaches the line that sets elencomodificato to True. The outer bare
    ''' Catch silently discards any exception raised outside the inner block.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Try
            ' ID, surname, name, shift code and the INAIL position combo must all be filled in. A
            ' ComboBox3.SelectedValue of -1 counts as no selection, and the save is refused.
            If TextBox1.Text <> "" And TextBox2.Text <> "" And TextBox3.Text <> "" And TextBox5.Text <> "" And ComboBox3.SelectedValue <> -1 Then
                Try

                    Dim query As String
                    Dim esiste As Boolean

                    ' The overtime-after-minutes field is optional. When it is filled, it must
                    ' convert to an Int16 between 0 and 59 inclusive, and text that does not
                    ' convert takes the same error path as an out-of-range number.
                    If TextBox34.Text <> "" Then
                        Dim valoreerrato As Boolean = False
                        Try
                            Dim provax As Int16 = CInt(TextBox34.Text)
                            If provax < 0 Or provax > 59 Then
                                MsgBox("Attenzione valore 'straordinari dopo minuti' va espresso in un valore compreso tra 1 e 60")
                                valoreerrato = True
                            End If
                        Catch ex As Exception
                            MsgBox("Attenzione valore 'straordinari dopo minuti' va espresso in un valore compreso tra 1 e 60")
                            valoreerrato = True
                        End Try
                        If valoreerrato Then
                            Exit Try
                        End If
                    End If

                    ' The terminal code must be 10 characters when Form1.Tipo contains "Jalvizo"
                    ' or tonica.txt exists next to the executable, and 6 characters otherwise.
                    If Form1.Tipo.IndexOf("Jalvizo") <> -1 Or File.Exists(Application.StartupPath & "\tonica.txt") Then
                        If TextBox7.Text.Length <> 10 Then
                            MsgBox("Il codice Rilevatore Presenze deve avere una lunghezza di 10 caratteri")
                            Exit Try
                        End If
                    Else
                        If TextBox7.Text.Length <> 6 Then
                            MsgBox("Il codice Rilevatore Presenze deve avere una lunghezza di 6 caratteri")
                            Exit Try
                        End If
                    End If

                    ' This connection is never opened here. SQLiteDataAdapter.Fill opens a closed
                    ' connection itself and closes it again after reading.
                    Dim ConnectionString As String = "Providername=System.Data.SQLite;Data Source=" & Form1.PercorsoDatabase

                    Dim conn As New SQLiteConnection(ConnectionString)

                    ' CInt on a non-numeric ID throws, and the inner Catch then shows "errore"
                    ' with the message. The ID is spliced in as a bare number.
                    query = "SELECT * FROM Dipendenti WHERE ID = " & CInt(TextBox1.Text)
                    'Creo il DataAdapter
                    Dim dataadapter As New SQLiteDataAdapter(query, conn)

                    'Creo il comando

                    Dim sqlcomm As New SQLiteCommand(query, conn)

                    'Riempio il DataSEt con le informazioni recuperate

                    Dim ds As New DataSet

                    dataadapter.Fill(ds, "Dipendenti")

                    ' The record counts as existing only when exactly one row matches. Zero rows
                    ' leave esiste at its default False and send the save to the INSERT path.
                    If ds.Tables(0).Rows.Count = 1 Then
                        esiste = True
                    End If
                    Dim livello As String = ""



                    ' The level text is taken from the combo only when a real item is selected.
                    ' Otherwise an empty string is stored in LivelloAlfa.
                    If ComboBox2.SelectedValue <> -1 Then
                        Try
                            livello = ComboBox2.Text.ToString
                        Catch
                        End Try
                    End If

                    ' A second connection, opened explicitly, runs the UPDATE or INSERT. Each path
                    ' that leaves after this point closes it before going on.
                    Dim conn2 As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & Form1.PercorsoDatabase)
                    conn2.Open()
                    Dim data As String = DateTimePicker5.Text
                    ' Any birth-date text that contains a space is stored as an empty string in
                    ' DataDN rather than as the picker text.
                    If data.IndexOf(" ") <> -1 Then
                        data = ""
                    End If
                    Dim orario As String = ComboBox4.Text

                    ' With the valnevia option, the shift description saved and assigned is the
                    ' terminal code itself.
                    If Form1.Opzione = "valnevia" Then
                        orario = TextBox7.Text
                    End If

                    Dim pausapranzoautomatica As String
                    ' "  :" is the text of an empty HH:mm mask. Both boxes must be filled, so
                    ' 12:00 and 13:00 give "12:00-13:00", while one empty box stores an empty
                    ' string.
                    If MaskedTextBox2.Text <> "  :" And MaskedTextBox3.Text <> "  :" Then
                        pausapranzoautomatica = MaskedTextBox2.Text + "-" + MaskedTextBox3.Text
                    Else
                        pausapranzoautomatica = ""
                    End If

                    Dim secondapp As String
                    ' The second break is stored as "start;end" only when both fields are filled.
                    ' For example, 15 and 30 become "15;30".
                    If TextBox32.Text = "" Or TextBox33.Text = "" Then
                        secondapp = ""
                    Else
                        secondapp = TextBox32.Text + ";" + TextBox33.Text
                    End If

                    ' An empty mask ("  :") is stored as an empty string, not as the literal mask
                    ' text.
                    Dim entratabloccata As String = MaskedTextBox4.Text
                    If entratabloccata = "  :" Then
                        entratabloccata = ""
                    End If

                    Dim iban As String = ""
                    iban = TextBox53.Text
                    ' An empty IBAN is allowed. A non-empty one must be exactly 27 characters, or
                    ' the save stops before anything is written.
                    If iban <> "" Then
                        If iban.Length <> 27 Then
                            MsgBox("Lunghezza Iban Errata")
                            Exit Try
                        End If
                    End If

                    ' These three variables hold SQL expressions rather than quoted values, so the
                    ' statements below concatenate them without surrounding quotes. Each ends up
                    ' as date('yyyy-MM-dd') built by convertidata.
                    Dim assunzioneconvenzionale, DataEmissionePatente, DataEmissioneCI As String

                    If DateTimePicker4.Value = CDate("01/01/1900 00:00:00") Then
                        assunzioneconvenzionale = "NULL"
                        assunzioneconvenzionale = "date('" & convertidata(DateTimePicker4.Value) & "')"
                    Else
                        assunzioneconvenzionale = "date('" & convertidata(DateTimePicker4.Value) & "')"
                    End If

                    If DateTimePicker7.Value = CDate("01/01/1900 00:00:00") Then
                        DataEmissionePatente = "NULL"
                        DataEmissionePatente = "date('" & convertidata(DateTimePicker7.Value) & "')"
                    Else
                        DataEmissionePatente = "date('" & convertidata(DateTimePicker7.Value) & "')"
                    End If

                    If DateTimePicker8.Value = CDate("01/01/1900 00:00:00") Then
                        DataEmissioneCI = "NULL"
                        DataEmissioneCI = "date('" & convertidata(DateTimePicker8.Value) & "')"
                    Else
                        DataEmissioneCI = "date('" & convertidata(DateTimePicker8.Value) & "')"
                    End If



                    If esiste = True Then
                        ' Every text value has its single quotes doubled so it stays inside its
                        ' SQL literal. The numeric-looking fields (hour limits, fixed overtime,
                        ' travel and overnight values) also change a decimal comma to a dot, so
                        ' "7,5" is written as "7.5".
                        query = "UPDATE Dipendenti SET Cognome = '" + TextBox2.Text.Replace("'", "''") + "', Nome = '" + TextBox3.Text.Replace("'", "''") + "', Matricola = '" & TextBox4.Text.Replace("'", "''") & "', Qualifica = '" & ComboBox1.Text.Replace("'", "''") & "' , LivelloAlfa = '" & livello.Replace("'", "''") & "', Assunzione = date('" & convertidata(DateTimePicker1.Value) & "'), Dimissione = date('" & convertidata(DateTimePicker2.Value) & "'), CodiceOrario = '" & TextBox5.Text.Replace("'", "''") & "', Azienda = '" & TextBox8.Text.Replace("'", "''") & "', PosInail = '" & ComboBox3.Text.Replace("'", "''") & "', CodRilVir = '" & TextBox7.Text.Replace("'", "''") & "', Email = '" & TextBox10.Text.Replace("'", "''") & "', OrarioMensile = '" & orario.Replace("'", "''") & "', CodiceFiscale = '" & TextBox11.Text.Replace("'", "''") & "', LuogoDiNacita = '" & TextBox12.Text.Replace("'", "''") & "', DataDN = '" & data & "', Indirizzo = '" & TextBox13.Text.Replace("'", "''") & "', Maggiorazioni = '" & ComboBox5.Text.Replace("'", "''") & "', Straordinari = '" & ComboBox6.Text.Replace("'", "''") & "', [Dett-livello] = '" & TextBox14.Text.Replace("'", "''") & "',  BuoniPasto = '" & ComboBox7.Text.Replace("'", "''") & "',  Nota1 = '" & TextBox17.Text.Replace("'", "''") & "', Nota2 = '" & TextBox18.Text.Replace("'", "''") & "', badge = '" & TextBox19.Text.Replace("'", "''") & "', PausaPranzoAutomatica = '" & pausapranzoautomatica.ToString.Replace("'", "''") & "', FrazioneOrariaPersonalizzata = '" & TextBox20.Text.Replace("'", "''") & "' , MassimoOreFeriali = '" & TextBox21.Text.Replace("'", "''").Replace(",", ".") & "' , MassimoOreSabato = '" & TextBox22.Text.Replace("'", "''").Replace(",", ".") & "', TimbraturaAutomatica = '" & ComboBox8.Text.Replace("'", "''") & "', PausaPranzo2 = '" & secondapp.ToString.Replace("'", "''") & "', EntrataBloccata1 = '" & entratabloccata.Replace("'", "''") & "', OrePausaDifferenziata = '" & ComboBox9.Text.Replace("'", "''") & "', Trasferta = '" & ComboBox10.Text.Replace("'", "''") & "', MaggiorazioneDomenica = '" & ComboBox11.Text.Replace("'", "''") & "', StraordinariDopo = '" & TextBox34.Text.Replace("'", "''") & "', maxoretrasferta = '" & TextBox35.Text.Replace("'", "''") & "', Maggiorazioneal20  ='" & ComboBox12.Text.Replace("'", "''") & "', MaggiorazionePT = '" & ComboBox13.Text.Replace("'", "''") & "', BancaOre = '" & ComboBox14.Text.Replace("'", "''") & "', RecapitoPersonale = '" & TextBox37.Text.Replace("'", "''") & "', RecapitoParenti = '" & TextBox39.Text.Replace("'", "''") & "', MedicoCurante = '" & TextBox40.Text.Replace("'", "''") & "', Unilav = '" & ComboBox15.Text.Replace("'", "''") & "', TipoPatente = '" & TextBox41.Text.Replace("'", "''") & "', NumeroPatente = '" & TextBox42.Text.Replace("'", "''") & "', NumeroCQC = '" & TextBox43.Text.Replace("'", "''") & "', PatentinoADR = '" & ComboBox16.Text.Replace("'", "''") & "', StaordinarioFisso = '" & TextBox44.Text.Replace("'", "''").Replace(",", ".") & "', IndicatoreTrasferte = '" & TextBox45.Text.Replace("'", "''").Replace(",", ".") & "', MaggTrasferte = '" & TextBox46.Text.Replace("'", "''").Replace(",", ".") & "', MinTrasferte = '" & TextBox47.Text.Replace("'", "''").Replace(",", ".") & "', IndicatorePernottamento = '" & TextBox50.Text.Replace("'", "''").Replace(",", ".") & "', MaggPernottamento = '" & TextBox51.Text.Replace("'", "''").Replace(",", ".") & "', MinPernottamento = '" & TextBox49.Text.Replace("'", "''").Replace(",", ".") & "', sesso = '" & ComboBox17.Text.Replace("'", "''") & "', Iban = '" & iban.Replace("'", "''") & "', Mansione ='" & TextBox54.Text.ToString.Replace("'", "''") & "', TipoContratto = '" & TextBox52.Text.ToString.Replace("'", "''") & "', Sede = '" & TextBox55.Text.ToString.Replace("'", "''") & "', AssunzioneConvenzionale = " & assunzioneconvenzionale & ", DataEmissionePatente = " & DataEmissionePatente & ", DataEmissioneCI = " & DataEmissioneCI & ", StraordinariSabato = '" + ComboBox19.Text.Replace("'", "''") + "', TrasfertaEstero = '" & TextBox59.Text.Replace("'", "''") & "' WHERE ID = " & CInt(TextBox1.Text)
                        Dim comm = New SQLiteCommand(query, conn2)
                        Dim i As Integer = comm.ExecuteNonQuery()
                    Else
                        ' A new employee is rejected if any row, dismissed employees included,
                        ' already uses the same terminal code in CodRilVir.
                        Dim queryx As String = "Select * from Dipendenti where CodRilVir = '" + TextBox7.Text.Replace("'", "''") + "'"
                        Dim dspres As New DataSet
                        dspres = GestioneDB.Seleziona(queryx, Form1.PercorsoDatabase, "")
                        If dspres.Tables(0).Rows.Count = 0 Then
                            ' Unlike the UPDATE, the ID is inserted from the raw text and
                            ' CodiceOrario is written unquoted via CInt(TextBox5.Text). A
                            ' non-numeric shift code therefore throws here and reaches the inner
                            ' Catch.
                            query = "INSERT INTO Dipendenti (ID,Cognome, Nome, Matricola, Qualifica, LivelloAlfa, Assunzione, Dimissione, CodiceOrario, Azienda, PosInail, CodRilVir, Email, OrarioMensile, CodiceFiscale, LuogoDiNacita, DataDN, Indirizzo, Maggiorazioni, Straordinari, [Dett-livello], BuoniPasto, Nota1, Nota2, Badge, PausaPranzoAutomatica, FrazioneOrariaPersonalizzata, MassimoOreFeriali, MassimoOreSabato, TimbraturaAutomatica, PausaPranzo2, EntrataBloccata1, OrePausaDifferenziata, Trasferta, MaggiorazioneDomenica, StraordinariDopo, maxoretrasferta, Maggiorazioneal20, MaggiorazionePT, BancaOre, RecapitoPersonale, RecapitoParenti, MedicoCurante, Unilav, TipoPatente, NumeroPatente, NumeroCQC, PatentinoADR, StaordinarioFisso, IndicatoreTrasferte, MaggTrasferte, MinTrasferte, IndicatorePernottamento, MaggPernottamento, MinPernottamento, sesso, iban, mansione, tipocontratto, sede, AssunzioneConvenzionale, DataEmissionePatente, DataEmissioneCI, StraordinariSabato, TrasfertaEstero) VALUES (" & TextBox1.Text & " , '" & TextBox2.Text.Replace("'", "''") & "', '" & TextBox3.Text.Replace("'", "''") & "', '" & TextBox4.Text.Replace("'", "''") & "', '" & ComboBox1.Text.Replace("'", "''") & "', '" & livello.Replace("'", "''") & "', date('" & convertidata(DateTimePicker1.Value) & "'), date('" & convertidata(DateTimePicker2.Value) & "'), " & CInt(TextBox5.Text) & ", '" & TextBox8.Text.Replace("'", "''") & "', '" & ComboBox3.Text.Replace("'", "''") & "', '" & TextBox7.Text.Replace("'", "''") & "', '" & TextBox10.Text.Replace("'", "''") & "', '" & orario.Replace("'", "''") & "', '" & TextBox11.Text.Replace("'", "''") & "', '" & TextBox12.Text.Replace("'", "''") & "', '" & data & "', '" & TextBox13.Text.Replace("'", "''") & "', '" & ComboBox5.Text.Replace("'", "''") & "', '" & ComboBox6.Text.Replace("'", "''") & "', '" & TextBox14.Text.Replace("'", "''") & "', '" & ComboBox7.Text.Replace("'", "''") & "', '" & TextBox17.Text.Replace("'", "''") & "','" & TextBox18.Text.Replace("'", "''") & "','" & TextBox19.Text.Replace("'", "''") & "','" & pausapranzoautomatica.ToString.Replace("'", "''") & "','" & TextBox20.Text.Replace("'", "''") & "','" & TextBox21.Text.Replace("'", "''").Replace(",", ".") & "','" & TextBox22.Text.Replace("'", "''").Replace(",", ".") & "', '" & ComboBox8.Text.Replace("'", "''").Replace(",", ".") & "','" & secondapp.ToString.Replace("'", "''") & "', '" & entratabloccata.Replace("'", "''") & "', '" & ComboBox9.Text.Replace("'", "''") & "', '" & ComboBox10.Text.Replace("'", "''") & "', '" & ComboBox11.Text.Replace("'", "''") & "', '" & TextBox34.Text.Replace("'", "''") & "', '" & TextBox35.Text.Replace("'", "''") & "', '" & ComboBox12.Text.Replace("'", "''") & "', '" & ComboBox13.Text.Replace("'", "''") & "', '" & ComboBox14.Text.Replace("'", "''") & "','" & TextBox37.Text.Replace("'", "''") & "','" & TextBox39.Text.Replace("'", "''") & "', '" & TextBox40.Text.Replace("'", "''") & "', '" & ComboBox15.Text.Replace("'", "''") & "', '" & TextBox41.Text.Replace("'", "''") & "', '" & TextBox42.Text.Replace("'", "''") & "', '" & TextBox43.Text.Replace("'", "''") & "', '" & ComboBox16.Text.Replace("'", "''") & "', '" & TextBox44.Text.Replace("'", "''").Replace(",", ".") & "', '" & TextBox45.Text.Replace("'", "''").Replace(",", ".") & "', '" & TextBox46.Text.Replace("'", "''").Replace(",", ".") & "', '" & TextBox47.Text.Replace("'", "''").Replace(",", ".") & "', '" & TextBox50.Text.Replace("'", "''").Replace(",", ".") & "', '" & TextBox51.Text.Replace("'", "''").Replace(",", ".") & "', '" & TextBox49.Text.Replace("'", "''").Replace(",", ".") & "', '" & ComboBox17.Text.Replace("'", "''") & "', '" & iban.Replace("'", "''") & "','" & TextBox54.Text.ToString.Replace("'", "''") & "','" & TextBox52.Text.ToString.Replace("'", "''") & "', '" & TextBox55.Text.ToString.Replace("'", "''") & "', " & assunzioneconvenzionale & ", " & DataEmissionePatente & "," & DataEmissioneCI & ", '" + ComboBox19.Text.Replace("'", "''") + "', '" & TextBox59.Text.Replace("'", "''") & "')"
                            Dim comm = New SQLiteCommand(query, conn2)
                            Dim i As Integer = comm.ExecuteNonQuery()
                        Else
                            ' conn2 is closed before Exit Try because the normal close further
                            ' down is skipped on this path.
                            MsgBox("Il codice usato per timbrare nel rilevatore virtuale è già presente, controllare tra i nominativi dimessi e cambiare il codice precedente.")
                            conn2.Close()
                            Exit Try
                        End If

                    End If

                    conn2.Close()

                    ' The shift assignment is touched only when a shift description is present. In
                    ' that case the row is keyed by the terminal code, not by the employee ID.
                    If orario <> "" Then
                        query = "SELECT * FROM AssegnaTurni WHERE Codice = '" & TextBox7.Text.Replace("'", "''") & "'"
                        Dim dsass As DataSet = GestioneDB.Seleziona(query, Form1.PercorsoDatabase, "")

                        ' The branch depends on the fourth column of the single matching row. "S"
                        ' or "2" rewrites the description and sets car to '2', "N" rewrites only
                        ' the description, and any other value inserts a new row with car 'N'.
                        If dsass.Tables(0).Rows.Count = 1 Then
                            If dsass.Tables(0).Rows(0).Item(3).ToString = "S" Or dsass.Tables(0).Rows(0).Item(3).ToString = "2" Then
                                query = "UPDATE AssegnaTurni SET DescrizioneTurno = '" & orario.Replace("'", "''") & "', car = '2' WHERE Codice = '" & TextBox7.Text.Replace("'", "''") & "'"
                            ElseIf dsass.Tables(0).Rows(0).Item(3).ToString = "N" Then
                                query = "UPDATE AssegnaTurni SET DescrizioneTurno = '" & orario.Replace("'", "''") & "' WHERE Codice = '" & TextBox7.Text.Replace("'", "''") & "'"
                            Else
                                query = "INSERT INTO AssegnaTurni (Codice, Nominativo, DescrizioneTurno, car) VALUES ('" & TextBox7.Text.Replace("'", "''") & "', '" & TextBox2.Text.Replace("'", "''") & " " & TextBox3.Text.Replace("'", "''") & "', '" & orario.Replace("'", "''") & "', 'N')"
                            End If
                        Else
                            ' When no row matches, or more than one does, a fresh assignment is
                            ' inserted with the nominative built as "surname name" and car 'N'.
                            query = "INSERT INTO AssegnaTurni (Codice, Nominativo, DescrizioneTurno, car) VALUES ('" & TextBox7.Text.Replace("'", "''") & "', '" & TextBox2.Text.Replace("'", "''") & " " & TextBox3.Text.Replace("'", "''") & "', '" & orario.Replace("'", "''") & "', 'N')"
                        End If
                        GestioneDB.Aggiorna(query, Form1.PercorsoDatabase, "")
                    End If

                    Dim mesed As Integer = DateTimePicker2.Value.Month
                    Dim annod As Integer = DateTimePicker2.Value.Year
                    Dim giornod As Integer = DateTimePicker2.Value.Day
                    Dim date_value As Date = DateTimePicker2.Value

                    If giornod <> 1 Then
                        Do Until date_value.Month = mesed
                            query = "DELETE From AssenzeGiorni WHERE CodDip = '" & TextBox1.Text & "' AND Anno = " & annod & " AND Mese = " & mesed & " AND Giorno = " & giornod
                            GestioneDB.Aggiorna(query, Form1.PercorsoDatabase, "")

                            date_value = date_value.AddDays(1)
                        Loop
                    End If

                    ' Absences for the hire month are deleted for every day before the hire day.
                    ' Hired on day 4 deletes days 1, 2 and 3, and hired on day 1 deletes nothing.
                    ' CodDip is compared as quoted text.
                    mesed = DateTimePicker1.Value.Month
                    annod = DateTimePicker1.Value.Year
                    giornod = 1
                    ' One DELETE is issued per day, each through its own GestioneDB.Aggiorna call.
                    Do Until giornod >= DateTimePicker1.Value.Day
                        query = "DELETE From AssenzeGiorni WHERE CodDip = '" & TextBox1.Text & "' AND Anno = " & annod & " AND Mese = " & mesed & " AND Giorno = " & giornod
                        GestioneDB.Aggiorna(query, Form1.PercorsoDatabase, "")
                        giornod += 1
                    Loop


                    ' Only under this option are the skebby insertion and the regeneration of the
                    ' weekly hours run, both after the employee row is saved.
                    If Form1.Opzione = "valnevia" Then
                        inserimentoskebby()
                        Try
                            ' The shift code in TextBox5 is also the id in commesseorari and the
                            ' ID in orarilavoro, so one code ties the three tables together.
                            Dim querykb As String = "Select * from commesseorari where id = '" & TextBox5.Text.Replace("'", "''") & "'"
                            Dim dskb As DataSet = GestioneDB.Seleziona(querykb, Form1.PercorsoDatabase, "")

                            ' These are form-level fields. They are reset first so that a missing
                            ' commesseorari row leaves both empty instead of keeping values from
                            ' an earlier save.
                            oreordinariecommesse = ""
                            oresabatocommesse = ""

                            Try
                                ' The seventh column holds the weekday hours and the eighth the
                                ' Saturday hours. An empty result set throws here and the inner
                                ' Catch leaves both values as "".
                                oreordinariecommesse = dskb.Tables(0).Rows(0).Item(6)
                                oresabatocommesse = dskb.Tables(0).Rows(0).Item(7)

                            Catch ex As Exception
                            End Try

                            ' Any existing weekly row for this code is deleted first, so the
                            ' INSERT below always creates the only row for the ID.
                            Dim querya As String = "DELETE FROM orarilavoro WHERE ID = '" & TextBox5.Text.Replace("'", "''") & "'"
                            GestioneDB.Aggiorna(querya, Form1.PercorsoDatabase, "")

                            ' Saturday is written only when it has real hours. For example,
                            ' weekday 8 with Saturday 4 fills lu through ve with '8' and sa with
                            ' '4', while Saturday "0" omits sa entirely.
                            If oresabatocommesse = "" Or oresabatocommesse = "0" Then
                                querya = "Insert into orarilavoro (ID, lu, ma, me, gi, ve) values ('" & TextBox5.Text.Replace("'", "''") & "','" & oreordinariecommesse & "','" & oreordinariecommesse & "','" & oreordinariecommesse & "','" & oreordinariecommesse & "','" & oreordinariecommesse & "')"
                            Else
                                querya = "Insert into orarilavoro (ID, lu, ma, me, gi, ve, sa) values ('" & TextBox5.Text.Replace("'", "''") & "','" & oreordinariecommesse & "','" & oreordinariecommesse & "','" & oreordinariecommesse & "','" & oreordinariecommesse & "','" & oreordinariecommesse & "','" & oresabatocommesse & "')"
                            End If

                            GestioneDB.Aggiorna(querya, Form1.PercorsoDatabase, "")

                        Catch ex As Exception

                        End Try
                    End If

                    ' After a successful save, the list is reloaded with aggiorna and the form is
                    ' reset with nuovo, in that order.
                    MsgBox("Dati salvati")
                    aggiorna()
                    nuovo()
                Catch ex As Exception
                    MsgBox("errore " & ex.Message)
                End Try
                ' The flag is raised whether the save succeeded, was rejected by validation or
                ' failed with an error.
                elencomodificato = True
            Else

                MsgBox("Compilare tutti i campi")
            End If


        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Formats a date as yyyy-MM-dd for SQLite's date() function by left-padding month and day to
    ''' two digits, so month 3 and day 7 become "03" and "07". The year is used as its plain integer
    ''' text without padding.
    ''' </summary>
    Function convertidata(ByVal data As Date) As String
        Dim convertito As String
        Dim anno As String = data.Year
        Dim mese As String = data.Month
        Dim giorno As String = data.Day
        If mese.Length = 1 Then
            mese = "0" & mese
        End If
        If giorno.Length = 1 Then
            giorno = "0" & giorno
        End If
        convertito = anno & "-" & mese & "-" & giorno
        Return convertito

    End Function

    ''' <summary>
    ''' Opens one of two shift-editing forms depending on Form1.Opzione. Each form is shown first
    ''' and then has a text field preset, with "1" for Form64 and "2" for Form6.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If Form1.Opzione = "valnevia" Then
            Form64.Show()
            ' With the valnevia option, the shift field takes the terminal code, matching how the
            ' code is saved.
            ComboBox4.Text = TextBox7.Text
            Form64.TextBox8.Text = "1"
        Else
            Form6.Show()
            Form6.TextBox4.Text = "2"
        End If
    End Sub

    ''' <summary>
    ''' Loads the Inail rows whose CodiceAzienda equals the company code in TextBox8 into a local
    ''' DataSet. Fill opens and closes the connection by itself.
    ''' </summary>
    Private Sub ComboBox4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim query As String = "SELECT * FROM Inail WHERE CodiceAzienda = '" & TextBox8.Text.Replace("'", "''") & "'"
        Dim ConnectionString As String = "Providername=System.Data.SQLite;Data Source=" & Form1.PercorsoDatabase
        Dim conn As New SQLiteConnection(ConnectionString)
        'Creo il DataAdapter
        Dim dataadapter As New SQLiteDataAdapter(query, conn)

        'Creo il comando

        Dim sqlcomm As New SQLiteCommand(query, conn)

        'Riempio il DataSEt con le informazioni recuperate

        Dim ds As New DataSet

        dataadapter.Fill(ds, "Inail")

    End Sub

    ''' <summary>
    ''' Reapplies the name filter on every keystroke in the search box.
    ''' </summary>
    Private Sub TextBox9_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox9.TextChanged
        Filtriamo()


    End Sub

    ''' <summary>
    ''' Rebuilds the DataView over the form's Table and binds it to the grid. Any error is shown
    ''' with its full exception text rather than thrown.
    ''' </summary>
    Sub Filtriamo()

        Try

            dv = New DataView
            dv.Table = Table
            ' Matches a substring in either surname or name, so typing "ros" keeps every row whose
            ' Cognome or Nome contains it. Quotes are doubled so the RowFilter expression stays
            ' valid.
            Dim filtro As String = "Cognome like '%" & TextBox9.Text.Replace("'", "''") & "%' or Nome like '%" & TextBox9.Text.Replace("'", "''") & "%'"
            dv.RowFilter = filtro
            DataGridView1.DataSource = dv

            DataGridView1.AutoResizeRows()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try


    End Sub

    ''' <summary>
    ''' Reloads the employee list whenever this checkbox changes, leaving any filtering to aggiorna.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        aggiorna()
    End Sub

    ''' <summary>
    ''' Copies the visible employee grid into SampleForm.dataGridView, after first clearing its rows
    ''' and columns. Each column keeps its name, header text and width.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        SampleForm.Show()
        SampleForm.dataGridView.Rows.Clear()
        SampleForm.dataGridView.Columns.Clear()

        Dim columnIndex As Integer
        Dim rowIndex As Integer
        For columnIndex = 0 To DataGridView1.ColumnCount - 1
            SampleForm.dataGridView.Columns.Add(DataGridView1.Columns(columnIndex).Name, DataGridView1.Columns(columnIndex).HeaderText)
            SampleForm.dataGridView.Columns(columnIndex).Width = DataGridView1.Columns(columnIndex).Width
        Next columnIndex
        For rowIndex = 0 To DataGridView1.RowCount - 1
            ' Exactly one row is added per source row, so rowIndex addresses the same row in both
            ' grids.
            SampleForm.dataGridView.Rows.Add(1)

            For columnIndex = 0 To DataGridView1.Rows(rowIndex).Cells.Count - 1
                ' Numeric cells have their decimal comma turned into a dot ("3,5" becomes "3.5").
                ' Any other cell has semicolons replaced by underscores ("a;b" becomes "a_b").
                If IsNumeric(DataGridView1.Rows(rowIndex).Cells(columnIndex).Value) = True Then
                    SampleForm.dataGridView.Rows(rowIndex).Cells(columnIndex).Value = DataGridView1.Rows(rowIndex).Cells(columnIndex).Value.ToString.Replace(",", ".")
                Else
                    SampleForm.dataGridView.Rows(rowIndex).Cells(columnIndex).Value = DataGridView1.Rows(rowIndex).Cells(columnIndex).Value.ToString.Replace(";", "_")
                End If


            Next columnIndex

        Next rowIndex
        ' formatto la testata
        SampleForm.dataGridView.ColumnHeadersHeight = DataGridView1.ColumnHeadersHeight
    End Sub

    ''' <summary>
    ''' Enables the e-mail field TextBox15 while the box is checked. When the personal e-mail in
    ''' TextBox10 is not empty, it also offers to copy that address in. Unchecking only disables the
    ''' field and keeps its text.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked = True Then
            TextBox15.Enabled = True
            If TextBox10.Text <> "" Then

                If MsgBox("Inserire indirizzo Email indicato nei dati personali?", MsgBoxStyle.YesNo, "") = MsgBoxResult.Yes Then
                    TextBox15.Text = TextBox10.Text

                End If

            End If
        Else
            TextBox15.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Enables TextBox16 only while the box is checked, and unchecking keeps its text.
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        If CheckBox3.Checked = True Then
            TextBox16.Enabled = True

        Else
            TextBox16.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Stops with a message when Form1.InOutID is empty. With a non-empty ID, the handler does
    ''' nothing further.
    ''' </summary>
    Private Sub GroupBox2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupBox2.Click

        If Form1.InOutID = "" Then
            MsgBox("Per questa funzione è necessario un account InOut")
            Exit Sub
        End If

    End Sub

End Class
