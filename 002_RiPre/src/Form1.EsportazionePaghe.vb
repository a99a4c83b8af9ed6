' Builds the monthly payroll export and manages period data for the selected company. A menu
' handler turns the chosen month's Cartellino rows into fixed-width records in a .dat file, adding
' absence codes, hour fields and per-employee detail rows. SQL Server helpers call stored
' procedures to get a company's data and a "?"-separated list of names. A button carries last
' period's residual totals into the current period, and another routine fills a month of empty
' timesheet rows. All SQLite access goes through SelezionaParametri and AggiornaParametri, which
' read PercorsoDatabase. The year and month come from ComboBox2 and ComboBox3.
Imports System.IO
Imports System.Text
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Math
Imports System.Data.SQLite
Imports Syncfusion.XlsIO


Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Opzione picks the branch. "costa" calls cancellatutto and returns, with a message only if it
    ''' throws. "renberix" opens Form94 and returns. Any other value goes on to the export below.
    ''' </summary>
    Private Sub Opzionale1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Opzionale1ToolStripMenuItem.Click
        If Opzione = "welleromessina" Then
            Form59.Show()
        ElseIf Opzione = "prinenex" Then
            Form88.Show()
        ElseIf Opzione = "costa" Then
            Try
                cancellatutto()
                Exit Sub
            Catch
                MsgBox("Cancellazione non riuscita")
            End Try
        ElseIf Opzione = "renberix" Then
            Form94.Show()
            Exit Sub
        End If
        ' The export runs only when stete.txt is next to the executable. The "welleromessina" and
        ' "prinenex" options also reach this point after opening their form.
        If File.Exists(Application.StartupPath & "\stete.txt") = True Then
            ' The file is written only when DataGridView2 is empty. Otherwise a message about
            ' unjustified absences appears and the first tab is selected.
            If DataGridView2.Rows.Count = 0 Then
                'chiamata per effettuare EXPORT in txt 
                If Folder1.ShowDialog() <> DialogResult.OK Then
                    Exit Sub
                End If
                Dim sottocartella As String = Folder1.SelectedPath
                ' The StreamWriter opens the path without append, so an existing 80126p.dat in the
                ' chosen folder is overwritten.
                Dim objWriter As New System.IO.StreamWriter(sottocartella & "\" & "80126p.dat")
                Dim line As String
                ' Sorting by Coddip and then giorno keeps each employee's days together. The
                ' change test on codice below relies on this to query Dipendenti once per
                ' employee.
                Dim dt As DataSet = SelezionaParametri("SELECT * FROM [Cartellino] " _
                                      & "WHERE Anno = @anno AND Mese = @mese Order By Coddip, giorno", "@anno", ComboBox2.Text, "@mese", ComboBox3.Text)
                Dim righe, righea As Integer
                ' Every record starts with this fixed company code, then the padded Matricola, the
                ' two-digit day and Datina.
                Dim codiceAzienda As String = "8012601"
                Dim codice As String = ""
                Dim Matricola As String = ""
                ' The month text is followed by the last two characters of the year. For example,
                ' "03" and "2024" give "0324".
                Dim Datina As String = ComboBox3.Text & ComboBox2.Text.Substring(2)
                Dim giorno As String = ""
                Dim sede As String = ""
                Dim arr As String = ""
                Dim Straordinarie As String = ""
                Dim maggiorazioni As String = ""
                Dim dec As Double
                righe = dt.Tables(0).Rows.Count - 1
                For righea = 0 To righe
                    line = ""
                    ' Column 1 holds the employee code. A new code resets both flags, so a failed
                    ' lookup below leaves them empty, not carried over from the previous employee.
                    If codice <> dt.Tables(0).Rows(righea).Item(1).ToString Then
                        Straordinarie = ""
                        maggiorazioni = ""
                        codice = dt.Tables(0).Rows(righea).Item(1).ToString
                        ' The columns are read by position, so Straordinarie gets the
                        ' Maggiorazioni column and maggiorazioni gets the straordinari column.
                        Dim dtc As DataSet = SelezionaParametri("SELECT Matricola, Maggiorazioni, straordinari FROM [Dipendenti] " _
                                      & "WHERE ID = @id", "@id", CLng(codice))
                        Try
                            Matricola = dtc.Tables(0).Rows(0).Item(0)
                        Catch ex As Exception
                            ' With no Dipendenti row this timesheet row is skipped. codice is
                            ' cleared, so the next rows with the same code query again and are
                            ' skipped too.
                            codice = ""
                            GoTo fine
                        End Try
                        Try
                            ' A null value makes the string assignment throw. The flag then stays
                            ' "" and is not treated as "SI" below.
                            Straordinarie = dtc.Tables(0).Rows(0).Item(1)
                        Catch ex2 As Exception

                        End Try
                        Try
                            maggiorazioni = dtc.Tables(0).Rows(0).Item(2)
                        Catch ex3 As Exception

                        End Try
                        ' Matricola is left-padded to five digits, so "42" becomes "00042". Values
                        ' of other lengths, including empty ones, are used unchanged.
                        If Matricola.Length = 3 Then
                            Matricola = "00" + Matricola
                        ElseIf Matricola.Length = 2 Then
                            Matricola = "000" + Matricola
                        ElseIf Matricola.Length = 1 Then
                            Matricola = "0000" + Matricola
                        End If
                    End If
                    ' Column 4 is the day number. It is padded to two digits so the record
                    ' positions stay fixed.
                    giorno = dt.Tables(0).Rows(righea).Item(4)
                    If giorno.Length = 1 Then
                        giorno = "0" & giorno
                    End If

                    ' An absence record is written only when column 16 is neither 0 nor 24. The
                    ' column 15 text is looked up in Assenze, and the first column of that row
                    ' becomes the record's code.
                    If dt.Tables(0).Rows(righea).Item(16) <> 0 And dt.Tables(0).Rows(righea).Item(16) <> 24 Then
                        Dim assenza As String = dt.Tables(0).Rows(righea).Item(15)
                        Dim dtass As DataSet = SelezionaParametri("SELECT * FROM [Assenze] WHERE Descrizione = @descr", "@descr", assenza)
                        dec = dt.Tables(0).Rows(righea).Item(16).ToString
                        ' The hours go into a three-digit field: round to two decimals, then
                        ' remove the separator. For example, 2.25 gives "225", 7.5 gives "75" and
                        ' then "750", and a whole 4 gives "400".
                        arr = Round(dec, 2)
                        If arr.IndexOf(".") <> -1 Or arr.IndexOf(",") <> -1 Then 'solo se c'e' qualcosa dopo la virgola
                            arr = arr.Replace(".", "")
                            arr = arr.Replace(",", "")
                            If arr.Length = 3 Then
                                arr = arr
                            Else
                                arr = arr & "0"
                            End If
                        Else
                            arr = arr & "00"
                        End If

                        ' If the absence text has no Assenze row, the export stops. The file is
                        ' closed and keeps the records already written.
                        If dtass.Tables(0).Rows.Count = 0 Then
                            MsgBox("Attenzione per il lavoratore con codice " & codice & " è presente un assenza non giustificata nel giorno " & giorno)
                            objWriter.Close()
                            Exit Sub
                        End If
                        line = codiceAzienda & Matricola & giorno & Datina & dtass.Tables(0).Rows(0).Item(0).ToString & "  0" & arr
                        ' When column 12 is not zero, its hours use four digits instead of three:
                        ' 7.5 gives "7500", 7.25 gives "7250" and 8 gives "8000". The absence line
                        ' gets them appended, and a second line with a blank code repeats them.
                        If dt.Tables(0).Rows(righea).Item(12) <> 0 Then
                            dec = dt.Tables(0).Rows(righea).Item(12).ToString
                            arr = Round(dec, 2)
                            If arr.IndexOf(".") <> -1 Or arr.IndexOf(",") <> -1 Then
                                arr = arr.Replace(".", "")
                                arr = arr.Replace(",", "")
                                If arr.Length = 3 Then
                                    arr = arr & "0"
                                Else
                                    arr = arr & "00"
                                End If

                            Else
                                arr = arr & "000"
                            End If
                            line = line & "0" & arr
                            objWriter.WriteLine(line)
                            line = codiceAzienda & Matricola & giorno & Datina & "    00000" & arr
                            objWriter.WriteLine(line)
                        Else
                            ' Without column 12 hours, the trailing field is "00001" if the line
                            ' contains "Rp" anywhere, which in practice comes from the absence
                            ' code. Otherwise it is "00000".
                            If line.IndexOf("Rp") <> -1 Then
                                line = line & "00001"
                            Else
                                line = line & "00000"

                            End If

                            objWriter.WriteLine(line)
                        End If
                    ElseIf dt.Tables(0).Rows(righea).Item(12) <> 0 Or dt.Tables(0).Rows(righea).Item(14) <> 0 Then
                        If maggiorazioni.ToUpper = "SI" Then
                            dec = CDbl(dt.Tables(0).Rows(righea).Item(12).ToString) + CDbl(dt.Tables(0).Rows(righea).Item(14).ToString)
                        Else
                            dec = dt.Tables(0).Rows(righea).Item(12).ToString
                        End If
                        ' This is reached when only column 14 has hours and the flag is not "SI".
                        ' In that case no hours record is written.
                        If dec = 0 Then 'non dovrebbe entrare mai in questo IF
                            GoTo salto
                        End If
                        arr = Round(dec, 2)
                        If arr.IndexOf(".") <> -1 Or arr.IndexOf(",") <> -1 Then
                            arr = arr.Replace(".", "")
                            arr = arr.Replace(",", "")
                            ' Two decimals: the whole part's digits plus two.
                            If arr.Length = Int(Round(dec, 2)).ToString.Length + 2 Then
                                arr = arr & "0"
                            Else
                                arr = arr & "00"
                            End If

                        Else
                            arr = arr & "000"
                        End If
                        ' For 10 hours or more the prefix has one zero less, so the field stays
                        ' nine characters. Examples: 7.5 gives "00000" & "7500", 12.5 gives "0000"
                        ' & "12500", 10.25 gives "0000" & "10250", and 12 gives "0000" & "12000".
                        If dec >= 10 Then
                            line = codiceAzienda & Matricola & giorno & Datina & "    0000" & arr
                            If arr.Length = 4 Then
                                line = line & "0"
                            End If
                        Else
                            line = codiceAzienda & Matricola & giorno & Datina & "    00000" & arr
                        End If
                        objWriter.WriteLine(line)
salto:
                    End If
                    Dim arccapodanno As Double
                    ' This holds the day's rounded hours, as dec was last set above. It caps each
                    ' detail row in the first detail loop.
                    arccapodanno = Round(dec, 2)

                    ' When Straordinarie is "SI", one record is written for each
                    ' Dettagliostraordinari2 row of this employee and day whose Descrizione does
                    ' not contain "straordinario". The code is the text before the first "-" in
                    ' column 6, and the hours come from column 8.
                    If Straordinarie.ToUpper = "SI" Then
                        Dim dtsc As DataSet = SelezionaParametri("SELECT * FROM [Dettagliostraordinari2] " _
                            + "WHERE CodDip = @coddip AND " _
                            + "Mese = @mese AND Anno = @anno AND Giorno = @giorno AND Descrizione NOT LIKE '%straordinario%'", _
                            "@coddip", CLng(codice), "@mese", CInt(ComboBox3.Text), "@anno", CInt(ComboBox2.Text), "@giorno", CInt(giorno))

                        Dim righeas As Short
                        For righeas = 0 To dtsc.Tables(0).Rows.Count - 1
                            Dim causale() As String = dtsc.Tables(0).Rows(righeas).Item(6).ToString.Split("-") 'causale
                            dec = dtsc.Tables(0).Rows(righeas).Item(8).ToString 'ore
                            arr = Round(dec, 2) 'ore
                            ' Detail hours above the day's total are cut to that total. For
                            ' example, with arccapodanno 6 and a detail of 8, arr becomes "6" and
                            ' then "600".
                            If arccapodanno < arr Then
                                arr = arccapodanno
                            End If
                            If arr.IndexOf(".") <> -1 Or arr.IndexOf(",") <> -1 Then
                                arr = arr.Replace(".", "")
                                arr = arr.Replace(",", "")
                                If arr.Length = 3 Then
                                    arr = arr
                                Else
                                    arr = arr & "0"
                                End If

                            Else
                                arr = arr & "00"
                            End If
                            line = codiceAzienda & Matricola & giorno & Datina & causale(0) & "  0" & arr
                            line = line & "00000"
                            objWriter.WriteLine(line)
                        Next
                    End If
                    ' When maggiorazioni is "SI", the rows whose Descrizione contains
                    ' "straordinario" are written the same way, without the cap.
                    If maggiorazioni.ToUpper = "SI" Then
                        Dim dtsc As DataSet = SelezionaParametri("SELECT * FROM [Dettagliostraordinari2] " _
                                               + "WHERE CodDip = @coddip AND " _
                                               + "Mese = @mese AND Anno = @anno AND Giorno = @giorno AND Descrizione LIKE '%straordinario%'", _
                                               "@coddip", CLng(codice), "@mese", CInt(ComboBox3.Text), "@anno", CInt(ComboBox2.Text), "@giorno", CInt(giorno))

                        Dim righeas As Short
                        For righeas = 0 To dtsc.Tables(0).Rows.Count - 1
                            Dim causale() As String = dtsc.Tables(0).Rows(righeas).Item(6).ToString.Split("-") 'causale
                            dec = dtsc.Tables(0).Rows(righeas).Item(8).ToString 'ore
                            arr = Round(dec, 2)
                            If arr.IndexOf(".") <> -1 Or arr.IndexOf(",") <> -1 Then
                                arr = arr.Replace(".", "")
                                arr = arr.Replace(",", "")
                                If arr.Length = 3 Then
                                    arr = arr
                                Else
                                    arr = arr & "0"
                                End If

                            Else
                                arr = arr & "00"
                            End If
                            line = codiceAzienda & Matricola & giorno & Datina & causale(0) & "  0" & arr
                            line = line & "00000"
                            objWriter.WriteLine(line)
                        Next
                    End If

' This is the jump target for timesheet rows whose employee has no Dipendenti row.
fine:
                Next
                ' The file is closed only here or on the early exit for an unknown absence.
                objWriter.Close()
                MsgBox("Operazione terminata")
            Else
                MsgBox("Sono presenti delle assenze non giustificate")
                TabControl1.SelectedIndex = 0
            End If
        End If

    End Sub

    ''' <summary>
    ''' This passes the code straight to CercaAncora.
    ''' </summary>
    Function aggElencoDaInOut(ByVal parametro As String) As String()
        aggElencoDaInOut = CercaAncora(parametro)
    End Function
    ''' <summary>
    ''' The company row found for the code supplies its Username to GetArray. The built text is
    ''' split on "?". Every record ends with "?", so the last element is always an empty string, and
    ''' an empty result gives a single empty element.
    ''' </summary>
    Function CercaAncora(ByVal codice As String) As String()
        Dim dati() As String = DammiDati(codice)
        Dim risultato As New StringBuilder
        risultato = GetArray(codice, dati(0))
        Dim strElenco As String = risultato.ToString
        Dim arrE() As String = strElenco.Split("?")
        CercaAncora = arrE
    End Function

    ''' <summary>
    ''' This runs the ElencoNomi stored procedure on the SQL Server connection in stringacon,
    ''' filtered by the username. For each row it appends columns 0, 1, 2, 3 and 6, each followed by
    ''' ";", and then "?". A row therefore looks like "a;b;c;d;g;?".
    ''' </summary>
    Function GetArray(ByVal cocco As String, ByVal un As String) As StringBuilder

        Dim connectionString As String = stringacon
        Dim myConnection As SqlConnection = New SqlConnection()
        myConnection.ConnectionString = connectionString
        Dim myCommand As SqlCommand = New SqlCommand("ElencoNomi", myConnection)
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.Add("@Username", SqlDbType.VarChar).Value = un

        myConnection.Open()
        Dim dr As SqlDataReader = myCommand.ExecuteReader
        Dim result As New StringBuilder
        While dr.Read()
            result.Append(dr(0) & ";")
            result.Append(dr(1) & ";")
            result.Append(dr(2) & ";")
            result.Append(dr(3) & ";")
            result.Append(dr(6) & ";")

            result.Append("?")
        End While

        dr.Close()
        myConnection.Close()
        myCommand.Dispose()
        myConnection.Dispose()
        myConnection = Nothing
        GetArray = result

    End Function

    ''' <summary>
    ''' This is a Shared method, so it reads the connection string through the default Form1
    ''' instance. It reads only the first row from SingolaAzienda into a seven-element array in a
    ''' fixed order: Username, Azienda, Password, Referente, Luncod, Versione and Email. If there is
    ''' no row, reading a field throws to the caller.
    ''' </summary>
    Shared Function DammiDati(ByVal cookie As String) As String()

        Dim dati(6) As String
        Dim connectionString As String = My.Forms.Form1.stringacon
        Dim myConnection As SqlConnection = New SqlConnection()
        myConnection.ConnectionString = connectionString
        Dim myCommand As SqlCommand = New SqlCommand("SingolaAzienda", myConnection)
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.Add("@Cookie", SqlDbType.VarChar).Value = cookie

        myConnection.Open()
        Dim dr As SqlDataReader = myCommand.ExecuteReader
        dr.Read()
        dati(0) = dr("Username")
        dati(1) = dr("Azienda")
        dati(2) = dr("Password")
        dati(3) = dr("Referente")
        dati(4) = dr("Luncod")
        dati(5) = dr("Versione")
        dati(6) = dr("Email")

        dr.Close()
        myConnection.Close()
        myCommand.Dispose()
        myConnection.Dispose()
        myConnection = Nothing
        DammiDati = dati
    End Function
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        ' Residuals are carried forward only when the selected month equals MeseIniziale.
        If CInt(ComboBox3.Text) <> CInt(MeseIniziale) Then
            MsgBox("Attenzione il mese corrente non corrisponde al mese iniziale impostato")
            Exit Sub
        End If
        Dim ds As DataSet
        Dim a, b, c As Short
        Dim annoprec As String
        Dim annoatt As Object
        ' When the period starts in January, the periods are plain years, such as 2023 and 2024.
        ' Otherwise they are year pairs: selecting 2024 gives annoprec "20232024" and annoatt
        ' "20242025".
        If CInt(MeseIniziale) = 1 Then
            annoprec = CInt(ComboBox2.Text) - 1
            annoatt = ComboBox2.Text
        Else
            b = CInt(ComboBox2.Text)
            c = CInt(ComboBox2.Text) + 1
            a = b - 1
            annoprec = CStr(a) & CStr(b)
            annoatt = CStr(b) & CStr(c)
        End If
        Dim mesecorrente As String
        ' The first day of the selected month minus one day is the last day of the previous month.
        ' March 2024 gives "20242", which is padded to "202402". January 2024 gives "202312". The
        ' date is parsed from a text string, so the order of day and month depends on the current
        ' culture.
        Dim prova As DateTime = "01/" & ComboBox3.Text & "/" & ComboBox2.Text
        prova = prova.AddDays(-1)

        mesecorrente = prova.Year & prova.Month
        If mesecorrente.Length = 5 Then
            mesecorrente = prova.Year & "0" & prova.Month
        End If
        ' These are the previous period's Totali rows for the selected company that still have a
        ' residual. Column 2 is the employee code, 3 the name, 5 the description and 8 the
        ' residual.
        ds = SelezionaParametri("SELECT * FROM [Totali] " _
                  & "WHERE CodiceAzienda = @piva AND Anno = @anno AND TotResiduo <> '0'", "@piva", pivaSel, "@anno", annoprec)

        ' Each row has its own Try. A failure shows the error and moves on to the next row, so
        ' some rows may have been copied and others not.
        For a = 0 To ds.Tables(0).Rows.Count - 1
            Try
                Dim coddipe As String = ds.Tables(0).Rows(a).Item(2).ToString
                Dim TotResid As String = ds.Tables(0).Rows(a).Item(8).ToString
                Dim descript As String = ds.Tables(0).Rows(a).Item(5).ToString
                Dim aggiornamento As String = ""
                Dim link As String = ""
                Dim esiste As Boolean = False
                Dim mycon2 As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & PercorsoDatabase)
                link = "SELECT * FROM TotDisponibili WHERE CodiceAzienda = @piva AND CodDip = @coddip AND " _
                    & "Anno = @anno AND Descrizione = @descr"
                Dim da11p As New SQLiteDataAdapter(link, mycon2)
                da11p.SelectCommand.Parameters.AddWithValue("@piva", pivaSel)
                da11p.SelectCommand.Parameters.AddWithValue("@coddip", coddipe)
                da11p.SelectCommand.Parameters.AddWithValue("@anno", annoatt)
                da11p.SelectCommand.Parameters.AddWithValue("@descr", descript)
                Dim cmd11p As SQLiteCommand = New SQLiteCommand(link, mycon2)
                Dim dt11P As New DataSet
                da11p.Fill(dt11P, "TotDisponibili")
                ' An update happens only when exactly one TotDisponibili row matches. With none,
                ' or with several, a new row is inserted.
                If dt11P.Tables(0).Rows.Count = 1 Then
                    esiste = True
                End If
                Dim cnnu As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & PercorsoDatabase)
                cnnu.Open()


                If esiste = True Then
                    link = "UPDATE TotDisponibili SET TotDisponibile = @tot WHERE ID = @id"
                    Dim cmdu As Object = New SQLiteCommand(link, cnnu)
                    cmdu.Parameters.AddWithValue("@tot", TotResid)
                    cmdu.Parameters.AddWithValue("@id", dt11P.Tables(0).Rows(0).Item(0))
                    Dim riu As Integer = cmdu.ExecuteNonQuery()
                Else

                    link = "INSERT INTO TotDisponibili (CodiceAzienda, CodDip, Anno, Descrizione, TotDisponibile) " _
                       & "VALUES (@piva, @coddip, @anno, @descr, @tot)"
                    Dim cmdU As Object = New SQLiteCommand(link, cnnu)
                    cmdU.Parameters.AddWithValue("@piva", pivaSel)
                    cmdU.Parameters.AddWithValue("@coddip", coddipe)
                    cmdU.Parameters.AddWithValue("@anno", annoatt)
                    cmdU.Parameters.AddWithValue("@descr", descript)
                    cmdU.Parameters.AddWithValue("@tot", TotResid)
                    Dim riu As Integer = cmdU.ExecuteNonQuery()
                End If
                cnnu.Close()
                ' For Riposo Compensativo, the previous month's DifPrec value for the employee is
                ' replaced by deleting and then inserting. A comma in the residual becomes a dot
                ' before the invariant parse, so "12,5" is stored as 12.5.
                If descript = "Riposo Compensativo" Then
                    aggiornamento = "Delete FROM DifPrec " _
                    & "WHERE Periodo = @periodo AND CodDip = @coddip"
                    AggiornaParametri(aggiornamento, "@periodo", mesecorrente, "@coddip", coddipe)
                    aggiornamento = "INSERT INTO DifPrec (Periodo, CodDip, Valore) " _
                    & "VALUES (@periodo, @coddip, @valore)"
                    AggiornaParametri(aggiornamento, "@periodo", mesecorrente, "@coddip", coddipe, _
                                      "@valore", Double.Parse(TotResid.Replace(",", "."), System.Globalization.CultureInfo.InvariantCulture))
                End If
                'ora mi resta da inserire nella tabella totali
                mycon2.Open()
                'cancello se c'e' gia qualcosa nella nuova tabella
                link = "Delete FROM Totali WHERE CodiceAzienda = @piva AND CodDip = @coddip AND Anno = @anno AND Descrizione = @descr"
                ' The delete comes before the insert, so pressing the button again keeps a single
                ' Totali row per company, employee, period and description. The new row starts
                ' with Totale '0' and with TotDisponibile and TotResiduo both set to the carried
                ' residual.
                Dim cmdd As New SQLiteCommand(link, mycon2)
                cmdd.Parameters.AddWithValue("@piva", pivaSel)
                cmdd.Parameters.AddWithValue("@coddip", coddipe)
                cmdd.Parameters.AddWithValue("@anno", annoatt)
                cmdd.Parameters.AddWithValue("@descr", descript)
                Dim reader3 As Integer = cmdd.ExecuteNonQuery()

                link = "INSERT INTO Totali (CodiceAzienda, CodDip, CognomeNome, Anno, Descrizione, Totale, TotDisponibile, TotResiduo) " _
                    & "VALUES (@piva, @coddip, @nome, @anno, @descr, '0', @tot, @tot)"
                cmdd = New SQLiteCommand(link, mycon2)
                cmdd.Parameters.AddWithValue("@piva", pivaSel)
                cmdd.Parameters.AddWithValue("@coddip", coddipe)
                cmdd.Parameters.AddWithValue("@nome", ds.Tables(0).Rows(a).Item(3).ToString)
                cmdd.Parameters.AddWithValue("@anno", annoatt)
                cmdd.Parameters.AddWithValue("@descr", descript)
                cmdd.Parameters.AddWithValue("@tot", TotResid)
                reader3 = cmdd.ExecuteNonQuery()
                mycon2.Close()
            Catch ex As Exception
                MsgBox("errore " & ex.ToString)
            End Try
        Next
        ' This message appears even if some rows showed an error.
        MsgBox("Dati riportati")
    End Sub

    Private Sub ModificaPercorsoDatabaseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModificaPercorsoDatabaseToolStripMenuItem.Click
        Form46.Show()
    End Sub

    Private Sub OrariDiLavoroVariabiliToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OrariDiLavoroVariabiliToolStripMenuItem.Click
        Form48.Show()
    End Sub

    Private Sub CommesseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommesseToolStripMenuItem.Click
        ' The "welleromalta" option does not open Form50.
        If Opzione = "welleromalta" Then
        Else
            Form50.Show()
        End If
    End Sub

    ''' <summary>
    ''' This inserts one Cartellino row for each day of the given month for the employee, with zero
    ''' hours and empty absence fields. For example, February 2024 gives 29 rows. GiornoSettimana
    ''' supplies each day's GiornoSet value.
    ''' </summary>
    Sub creaCart(ByVal anno As Short, ByVal mese As Short, ByVal codice As String)
        Dim prim As DateTime = "01/" & mese & "/" & anno
        Dim quantegiorni As Short = DateTime.DaysInMonth(anno, mese)
        Dim a As Short
        For a = 1 To quantegiorni
            Dim Icart As String = "INSERT INTO Cartellino (CodDip, Anno, Mese, Giorno, GiornoSet, Ordinarie, " _
                                  & "Straordinarie, OreAss1, OreAss2, TipoStraord, Assenza1, Assenza2) " _
                                  & "VALUES (@coddip, @anno, @mese, @giorno, @giornoset, 0, 0, 0, 0, '', '', '')"
            AggiornaParametri(Icart, "@coddip", codice, "@anno", anno, "@mese", mese, "@giorno", a, _
                              "@giornoset", GiornoSettimana(a, mese, anno))
        Next

    End Sub

    Friend Function SelezionaParametri(ByVal sql As String, ByVal ParamArray parametri() As Object) As DataSet
        Dim ds As New DataSet
        Using con As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & PercorsoDatabase)
            Using da As New SQLiteDataAdapter(sql, con)
                For i As Integer = 0 To parametri.Length - 2 Step 2
                    da.SelectCommand.Parameters.AddWithValue(CStr(parametri(i)), parametri(i + 1))
                Next
                da.Fill(ds)
            End Using
        End Using
        Return ds
    End Function

    ''' <summary>
    ''' This uses the same name and value pairs as SelezionaParametri. It opens a fresh connection,
    ''' runs the statement once and discards the affected-row count.
    ''' </summary>
    Friend Sub AggiornaParametri(ByVal sql As String, ByVal ParamArray parametri() As Object)
        Using con As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & PercorsoDatabase)
            con.Open()
            Using cmd As New SQLiteCommand(sql, con)
                For i As Integer = 0 To parametri.Length - 2 Step 2
                    cmd.Parameters.AddWithValue(CStr(parametri(i)), parametri(i + 1))
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

End Class
