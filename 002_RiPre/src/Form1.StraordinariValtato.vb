' Recomputes one employee's hour breakdown for a single day from time-card rows, writing per-site
' totals to Sedimensiligiornaliere and per-rate totals to DettaglioStraordinari2. The method first
' loads the day's Cartellino rows, the qualification's 'ordinarie' and 'straordinarie' rate bands
' (highest Maggiorazione first) and the FestiviCalnorix holiday table into DataSets, then walks
' each time-card row. Site totals and holiday rows are written immediately through
' GestioneDB.Aggiorna. Rate totals are gathered in the Elenco array across all rows and written at
' the end inside one transaction, after the day's non-holiday detail rows are deleted.
Imports DataGridViewExtension
Imports DGVEPdfExporting
Imports DGVEHtmlExporting
Imports System.Data.SQLite
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports DGVEExcelExporting
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "WorkStraordinari"

    ''' <summary>
    ''' Coddip, anno, mese and giornata select the Cartellino rows and key the final
    ''' DettaglioStraordinari2 rewrite, while the Sedimensiligiornaliere queries take year and month
    ''' from ComboBox2 and ComboBox3, so the form's selection must match the arguments.
    ''' </summary>
    Public Sub AggiornaStraordinari6(Coddip As Integer, CognomeNome As String, mese As Integer, anno As Integer, qual As String, giornata As Int16)

        Dim stringasql As String = "SELECT * FROM Cartellino WHERE Anno = " & anno & " AND Mese = " & mese & " AND Giorno = " & giornata & " AND CodDip = " & Coddip

        Dim percorsoDb As String = PercorsoDatabase
        Dim connessione As New SQLite.SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & percorsoDb)
        Dim Adp As New SQLiteDataAdapter(stringasql, connessione)
        Dim Ds As New DataSet
        connessione.Open()
        ' Every Cartellino row for that employee and day lands in Ds, and the loop below reads its
        ' columns by position (4, 6 to 14, 22 to 24), so column order in the table matters.
        Adp.Fill(Ds, "Cartellino")
        connessione.Close()


        Dim ods As New DataSet
        ' Descending Maggiorazione order makes the second pass fill the highest-rate bands first
        ' before the remaining hours run out.
        stringasql = "SELECT * FROM Straordinari WHERE Qualifica = @qual AND TipoOre = 'ordinarie' ORDER BY Maggiorazione DESC"
        Adp = New SQLiteDataAdapter(stringasql, connessione)
        ' A Nothing qualification is sent as an empty string, so it matches bands whose Qualifica
        ' is empty rather than none.
        Adp.SelectCommand.Parameters.AddWithValue("@qual", If(qual, ""))
        connessione.Open()
        Adp.Fill(ods, "Straordinari")
        connessione.Close()

        Dim eds As New DataSet
        ' The 'straordinarie' bands are used only at the end, to decide which Elenco description
        ' is stamped into Cartellino.TipoStraord.
        stringasql = "SELECT * FROM Straordinari WHERE Qualifica = @qual AND TipoOre = 'straordinarie' ORDER BY Maggiorazione DESC"
        Adp = New SQLiteDataAdapter(stringasql, connessione)
        Adp.SelectCommand.Parameters.AddWithValue("@qual", If(qual, ""))
        connessione.Open()
        Adp.Fill(eds, "Straordinari")
        connessione.Close()


        Dim festi As New DataSet
        stringasql = "SELECT * FROM FestiviCalnorix"
        Adp = New SQLiteDataAdapter(stringasql, connessione)
        connessione.Open()
        Adp.Fill(festi, "Festivi")
        connessione.Close()

        Dim com As New SQLiteCommand(stringasql, connessione)


        ' Elenco holds up to 32 entries of description, Maggiorazione, hours and codicesede, all
        ' as strings; it is shared by every time-card row of the day, and the first entry with no
        ' description marks the end of the list.
        Dim Elenco(31, 3) As String
        Dim conta As Integer
        Dim oreSplit1 As Double
        Dim oreSplit2 As Double
        Dim oreSplit3 As Double
        Dim tipoO1 As String
        Dim trovafestivo As Boolean = False

        Dim codicesede As Integer

        Dim difOre As Double

        Dim contstraord As Boolean
        Dim i As Int16
        Dim tr As SQLiteTransaction

        For Each riga As DataRow In Ds.Tables(0).Rows

            ' The same column 4 value later serves as the day in the Sedimensiligiornaliere keys
            ' and is written into the Giorno column of DettaglioStraordinari2.
            codicesede = riga(4)

            ' oreSplit1 is decremented as bands absorb hours in the second pass, while difOre
            ' keeps the untouched column 12 value for the holiday detail row.
            oreSplit1 = riga(12)
            difOre = riga(12)

            oreSplit3 = riga(14)
            tipoO1 = ""
            For Each riga2 As DataRow In festi.Tables(0).Rows
                Dim giorno As String
                giorno = riga2(2)
                If giorno.Length = 1 Then
                    giorno = "0" & giorno
                End If

                ' Exit For is required because every non-matching holiday row resets the flag, so
                ' a later row would undo the match. If FestiviCalnorix has no rows, the flag keeps
                ' the previous time-card row's value.
                If codicesede = riga2(1) And ComboBox3.Text = giorno Then
                    trovafestivo = True
                    Exit For
                Else
                    trovafestivo = False
                End If


            Next

            If Not Convert.IsDBNull(riga(13)) Then
                If riga(13) = "RipComp" Then
                    tipoO1 = "RipComp"
                End If

            End If

            ' A row is skipped when columns 12 and 14 are both zero; a row with only column 14 set
            ' also produces nothing, because all the work below requires oreSplit1 to be nonzero.
            If (oreSplit1 = 0) And (oreSplit3 = 0) Then
                Continue For
            Else
                If oreSplit1 <> 0 Then
                    ' The three entry/exit pairs with their site become three slots that
                    ' CalcolaOre4 processes separately; the Ore column is left empty.
                    Dim dsele As New DataSet
                    dsele.DataSetName = "Elenco"
                    dsele.Tables.Add("Elenco")
                    dsele.Tables(0).Columns.Add("Entrata")
                    dsele.Tables(0).Columns.Add("Uscita")
                    dsele.Tables(0).Columns.Add("Sede")
                    dsele.Tables(0).Columns.Add("Ore")

                    dsele.Tables(0).Rows.Add(riga(6), riga(7), riga(22))
                    dsele.Tables(0).Rows.Add(riga(8), riga(9), riga(23))
                    dsele.Tables(0).Rows.Add(riga(10), riga(11), riga(24))

                    Dim cogno1 As String = "Select Cognome, Nome From Dipendenti where ID = '" & riga(1).ToString.Replace("'", "''") & "'"
                    Dim mds2 As New DataSet
                    mds2 = Seleziona(cogno1, PercorsoDatabase, "")

                    ' Rows(0) assumes the Dipendenti lookup returns a row; an ID with no matching
                    ' employee throws here.
                    Dim nominativo As String = mds2.Tables(0).Rows(0)(0).ToString & " " & mds2.Tables(0).Rows(0)(1).ToString

                    ' Quotes are doubled because these values are concatenated straight into SQL
                    ' string literals below.
                    nominativo = nominativo.Replace("'", "''")

                    Dim annoTesto As String = ComboBox2.Text.Replace("'", "''")
                    Dim meseTesto As String = ComboBox3.Text.Replace("'", "''")
                    Dim giornoRiga As String = riga(4).ToString.Replace("'", "''")
                    Dim annoRiga As String = riga(2).ToString.Replace("'", "''")


                    For stra = 0 To 2
                        Dim oreMaggiorate As Double = 0
                        Dim sede As String = dsele.Tables(0).Rows(stra)(2).ToString.Replace("'", "''")
                        If stra = 0 Then
                            ' Deleting only on the first slot clears the day's non-'Ordinarie'
                            ' rows once, so the three slots then accumulate into the table instead
                            ' of wiping each other's totals.
                            Dim stringa1 As String = "Delete from Sedimensiligiornaliere where nominativo = '" & nominativo & "' and anno = '" & annoTesto & "' and mese = '" & meseTesto & "' and giorno = '" & giornoRiga & "' and descrizione <> 'Ordinarie'"

                            GestioneDB.Aggiorna(stringa1, PercorsoDatabase, "")
                        End If
                        For Each riga1 As DataRow In ods.Tables(0).Rows

                            If riga1(3) = "straordinarie" Then
                                Continue For

                            Else
                                ' A band is skipped for a slot only when both its column 7 and the
                                ' slot's site are empty.
                                If riga1(7) = "" And (dsele.Tables(0).Rows(stra)(2).ToString = "") Then
                                    Continue For
                                Else
                                    ' When Opzione is not "Fum" and column 14 is nonzero,
                                    ' oreMaggiorate stays zero, so this pass writes nothing for
                                    ' the slot.
                                    If Opzione = "Fum" Or oreSplit3 = 0 Then
                                        oreMaggiorate = CalcolaOre4(dsele.Tables(0).Rows(stra), riga1, 0, 0)
                                    End If
                                    If oreMaggiorate <> 0 Then
                                        Dim stringa1 As String = "Select * from Sedimensiligiornaliere where nominativo = '" & nominativo & "' and anno = '" & annoTesto & "' and mese = '" & meseTesto & "' and giorno = '" & giornoRiga & "' and sede = '" & sede & "' and descrizione = '" & riga1(1).ToString.Replace("'", "''") & "'"

                                        Dim ds4 As New DataSet
                                        ds4 = Seleziona(stringa1, PercorsoDatabase, "")

                                        Dim Mese1 As String

                                        Mese1 = meseTesto

                                        Dim festivo40 As Boolean

                                        If dsele.Tables(0).Rows(stra)(2).ToString = "" Then
                                            festivo40 = True
                                        End If


                                        ' No existing row for name, date, site and description
                                        ' means insert; otherwise the new hours are added to the
                                        ' stored TotaleOre, e.g. stored 3 plus 1.5 is written back
                                        ' as '4.5'. Replacing the comma keeps the decimal
                                        ' separator a period under comma cultures.
                                        If ds4.Tables(0).Rows.Count = 0 Then
                                            Dim stringa2 As String = "Insert into SediMensiligiornaliere (Nominativo, Anno, Mese, Giorno, Sede, Descrizione, TotaleOre) values ('" & nominativo & "', '" & annoRiga & "', '" & Mese1 & "', '" & giornoRiga & "', '" & sede & "', '" & riga1(1).ToString.Replace("'", "''") & "', '" & oreMaggiorate.ToString.Replace(",", ".") & "')"
                                            GestioneDB.Aggiorna(stringa2, PercorsoDatabase, "")
                                            ' On a holiday, a 'Festivo 50%' row with the same
                                            ' hours is kept alongside each band row, and it is
                                            ' updated with the same running total on later passes.
                                            If trovafestivo Then

                                                stringa2 = "Insert into SediMensiligiornaliere (Nominativo, Anno, Mese, Giorno, Sede, Descrizione, TotaleOre) values ('" & nominativo & "', '" & annoRiga & "', '" & Mese1 & "', '" & giornoRiga & "', '" & sede & "', 'Festivo 50%', '" & oreMaggiorate.ToString.Replace(",", ".") & "')"
                                                GestioneDB.Aggiorna(stringa2, PercorsoDatabase, "")
                                            End If
                                        Else
                                            oreMaggiorate = oreMaggiorate + CDbl(ds4.Tables(0).Rows(0)(7).ToString)
                                            Dim stringa2 As String = "Update SediMensiligiornaliere set Totaleore = '" & oreMaggiorate.ToString.Replace(",", ".") & "' where nominativo = '" & nominativo & "' and anno = '" & annoTesto & "' and mese = '" & meseTesto & "' and giorno = '" & giornoRiga & "' and sede = '" & sede & "' and descrizione = '" & riga1(1).ToString.Replace("'", "''") & "'"
                                            GestioneDB.Aggiorna(stringa2, PercorsoDatabase, "")
                                            If trovafestivo Then

                                                stringa2 = "Update SediMensiligiornaliere set Totaleore = '" & oreMaggiorate.ToString.Replace(",", ".") & "' where nominativo = '" & nominativo & "' and anno = '" & annoTesto & "' and mese = '" & meseTesto & "' and giorno = '" & giornoRiga & "' and sede = '" & sede & "' and descrizione = 'Festivo 50%'"
                                                GestioneDB.Aggiorna(stringa2, PercorsoDatabase, "")
                                            End If
                                        End If
                                    End If
                                End If

                            End If
                        Next

                    Next


                    For Each riga1 As DataRow In ods.Tables(0).Rows

                        oreSplit2 = 0

                        If riga1(3) = "straordinarie" Then

                            Continue For

                        Else
                            If riga1(7) = "" Then

                                Continue For

                            Else
                                If Opzione = "Fum" Or oreSplit3 = 0 Then
                                    ' The second pass works on the whole time-card row instead of
                                    ' per slot, and passes column 14 to CalcolaOre only when the
                                    ' "Fum" shortcut does not apply.
                                    oreSplit2 = CalcolaOre3(riga, riga1, 0, 0)
                                Else
                                    oreSplit2 = CalcolaOre(riga, riga1, oreSplit3, 0)
                                End If

                                If oreSplit2 <> 0 Then

                                    conta = 0
                                    ' Linear find-or-append: the first empty entry takes the new
                                    ' band, and an entry with the same description adds the hours.
                                    ' With all 32 entries holding other descriptions, the hours
                                    ' are dropped.
                                    Do

                                        If Elenco(conta, 0) = Nothing Then
                                            Elenco(conta, 0) = riga1(1)
                                            Elenco(conta, 1) = riga1(2)
                                            Elenco(conta, 2) = oreSplit2
                                            Elenco(conta, 3) = codicesede

                                            Exit Do

                                        ElseIf Elenco(conta, 0) = riga1(1) Then
                                            ' In Visual Basic, + between a String and a Double
                                            ' converts the string and adds numerically, so this
                                            ' sums hours instead of concatenating them.
                                            Elenco(conta, 2) = Elenco(conta, 2) + oreSplit2

                                            Exit Do

                                        End If
                                        conta = conta + 1
                                    Loop While conta <= 31


                                End If

                                ' Example: 8 hours with a first band returning 6 leaves 2; a
                                ' second band returning 2 leaves 0 and the loop exits. A result
                                ' that never hits exactly zero lets every band run.
                                oreSplit1 = oreSplit1 - oreSplit2

                            End If
                            If oreSplit1 = 0 Then
                                Exit For
                            End If

                        End If


                    Next




                    For Each riga1 As DataRow In festi.Tables(0).Rows

                        Dim giorno As String
                        giorno = riga1(2)
                        If giorno.Length = 1 Then
                            giorno = "0" & giorno
                        End If

                        ' Unlike the earlier flag check, this acts on every matching holiday row,
                        ' rewriting the 'Festivo 50%' detail row with the full column 12 hours.
                        If codicesede = riga1(1) And ComboBox3.Text = giorno Then
                            Dim Queryinsert As String
                            Queryinsert = "DELETE FROM DettaglioStraordinari2 WHERE Anno = " & anno & " AND Mese = " & mese & " AND Giorno = " & giornata & " AND CodDip = " & Coddip & " and descrizione = 'Festivo 50%'"
                            GestioneDB.Aggiorna(Queryinsert, PercorsoDatabase, "")
                            ' Because of the match above, the Mese value written equals the
                            ' ComboBox3 text and the Giorno value equals codicesede.
                            Queryinsert = "Insert into DettaglioStraordinari2 (CodDip, CognomeNome, Anno, Mese, Giorno, Descrizione, Maggiorazione, TotaleOre) values (" & Coddip & " , '" & CognomeNome.Replace("'", "''") & "', " & anno & ", " & giorno & ", " & riga1(1) & ", 'Festivo 50%', '50' , " & difOre.ToString.Replace(",", ".") & ")"
                            GestioneDB.Aggiorna(Queryinsert, PercorsoDatabase, "")

                            Continue For

                        End If
                    Next

                End If

            End If
        Next
        contstraord = False

        connessione.Open()
        ' The delete and all inserts and updates below run on one open connection and become
        ' visible together at Commit.
        tr = connessione.BeginTransaction
        ' 'Festivo 50%' rows are excluded because the holiday loop has already written them for
        ' this day.
        stringasql = "DELETE FROM DettaglioStraordinari2 WHERE Anno = " & anno & " AND Mese = " & mese & " AND Giorno = " & giornata & " AND CodDip = " & Coddip & " and descrizione <> 'Festivo 50%'"
        com = New SQLiteCommand(stringasql, connessione)
        Dim neff As Integer = com.ExecuteNonQuery

        ' Entries are contiguous from index 0, so the first empty description ends the write-out.
        For conta = 0 To 31
            If Elenco(conta, 0) = Nothing Then
                Exit For

            End If

            Dim difOri As Double
            difOri = arrotondaDif(Elenco(conta, 2))


            ' Descriptions containing "straordinar" keep their raw hours; all others are passed
            ' through arrotondaDif before insert.
            If Not Elenco(conta, 0).IndexOf("straordinar") = -1 Then
                stringasql = "INSERT INTO DettaglioStraordinari2 (CodDip, CognomeNome, Anno, Mese, Giorno, Descrizione, Maggiorazione, TotaleOre) VALUES (" & Coddip & " , '" & CognomeNome.Replace("'", "''") & "', " & anno & ", " & mese & ", " & Elenco(conta, 3) & ", '" & Elenco(conta, 0).Replace("'", "''") & "', " & CDbl(Elenco(conta, 1)).ToString.Replace(",", ".") & " , " & CDbl(Elenco(conta, 2)).ToString.Replace(",", ".") & ")"
            Else
                stringasql = "INSERT INTO DettaglioStraordinari2 (CodDip, CognomeNome, Anno, Mese, Giorno, Descrizione, Maggiorazione, TotaleOre) VALUES (" & Coddip & " , '" & CognomeNome.Replace("'", "''") & "', " & anno & ", " & mese & ", " & Elenco(conta, 3) & ", '" & Elenco(conta, 0).Replace("'", "''") & "', " & CDbl(Elenco(conta, 1)).ToString.Replace(",", ".") & " , " & difOri.ToString.Replace(",", ".") & ")"

            End If
            com = New SQLiteCommand(stringasql, connessione)
            neff = com.ExecuteNonQuery

            ' contstraord makes only the first Elenco entry that matches a 'straordinarie' band
            ' set Cartellino.TipoStraord; later matches are ignored.
            If contstraord = False Then
                For i = 0 To (eds.Tables(0).Rows.Count) - 1
                    If (eds.Tables(0).Rows(i)(1)) = (Elenco(conta, 0)) Then
                        If (eds.Tables(0).Rows(i)(3)) = "straordinarie" Then
                            stringasql = "UPDATE Cartellino SET TipoStraord = '" & Elenco(conta, 0).Replace("'", "''") & "' WHERE Anno = " & anno & " AND Mese = " & mese & " AND Giorno = " & giornata & " AND CodDip = " & Coddip
                            com = New SQLiteCommand(stringasql, connessione)
                            neff = com.ExecuteNonQuery
                            contstraord = True

                        End If
                    End If
                Next
            End If

        Next
        ' Committing makes the delete and every insert and update take effect together.
        tr.Commit()
        connessione.Close()

    End Sub


#End Region

End Class
