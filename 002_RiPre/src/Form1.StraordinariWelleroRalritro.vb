' Splits a day's overtime hours or night hours into per-rate detail rows and writes them to a
' SQLite database. Each Aggiorna method reads the Cartellino row for one employee, year, month and
' day, first deleting that day's DettaglioStraordinari2 rows and then inserting new ones. Methods
' 3 and 4 do this inside one transaction, and they also set Cartellino.TipoStraord from the
' Straordinari table of the qualification. Method 5 writes one 'Orario Notturno' row through
' GestioneDB.Aggiorna. Each method deletes the day's rows first, so whichever runs last for a day
' decides what DettaglioStraordinari2 holds.
Imports System.Data.SqlClient
Imports System.Math
Imports System.Data.OleDb
Imports DGVEExcelExporting
Imports System.Data.SQLite

Imports DGVEPdfExporting
Imports DGVEHtmlExporting
Imports DGVEExporting

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Variabili Globali"

#End Region

#Region "Straordinari"


    ''' <summary>
    ''' Splits the hours in Cartellino column 14 into rate bands from the day type and stores one
    ''' detail row per non-zero band. For a Sunday of 6 hours or more it also stores an 8-hour
    ''' Recuperi row. If no Cartellino row matches, Rows(0) throws before anything is deleted.
    ''' </summary>
    Public Sub AggiornaStraordinari3(ByVal Coddip As Integer, ByVal CognomeNome As String, ByVal mese As Integer, ByVal anno As Integer, ByVal qual As String, ByVal giornata As Int16)
        'Variabili codice
        Dim Query As String
        Dim ConnessioneDB As System.Data.SQLite.SQLiteConnection
        Dim Ds1 As System.Data.DataSet
        Dim adp1 As System.Data.SQLite.SQLiteDataAdapter
        'Apriamo la connessione con il database
        Dim cmd As System.Data.SQLite.SQLiteCommand

        'carica lo straordinario
        Query = "SELECT * FROM Cartellino WHERE Anno = " & anno & " AND Mese = " & mese & " AND Giorno = " & giornata & " AND CodDip = " & Coddip

        Dim ConStringDB As String = PercorsoDatabase
        ' The same connection object is opened and closed around each fill, and it is opened again
        ' later for the transaction.
        ConnessioneDB = New System.Data.SQLite.SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & ConStringDB)

        adp1 = New System.Data.SQLite.SQLiteDataAdapter(Query, ConnessioneDB)
        Ds1 = New System.Data.DataSet

        ConnessioneDB.Open()
        adp1.Fill(Ds1, "Cartellino")
        ConnessioneDB.Close()

        ' Loads the overtime rate rows of the qualification. They are used only to decide which
        ' band label is copied into Cartellino.TipoStraord.
        Query = "SELECT * FROM Straordinari WHERE Qualifica = @qual AND TipoOre = 'straordinarie' ORDER BY Maggiorazione DESC"
        'Setup DB Connection
        Dim ds As System.Data.DataSet
        ds = New DataSet


        adp1 = New System.Data.SQLite.SQLiteDataAdapter(Query, ConnessioneDB)
        ' A Nothing qualification is sent as an empty string, so it matches only rows whose
        ' Qualifica is empty.
        adp1.SelectCommand.Parameters.AddWithValue("@qual", If(qual, ""))

        ConnessioneDB.Open()
        adp1.Fill(ds, "Straordinari")
        ConnessioneDB.Close()
        cmd = New System.Data.SQLite.SQLiteCommand(Query, ConnessioneDB)

        Dim ore As Double
        ' Each row of the band table holds the label, the percentage, the hours and the day. Up to
        ' 32 rows are available, and the first empty label ends the list.
        Dim straord(31, 3) As String
        ore = Ds1.Tables(0).Rows(0).Item(14)

        Dim j As Integer
        Dim Recupero As Boolean = False

        'cancella dalla griglia dei recuperi le ore di straordinario
        Query = "DELETE FROM Recuperi WHERE Anno = " & anno & " AND Mese = " & mese & " AND Giorno = " & giornata & " AND CodDip = " & Coddip
        ' Clears any earlier recovery entry for the day before it can be re-inserted. It runs
        ' through GestioneDB before the transaction below is opened, so a rollback does not
        ' restore it.
        GestioneDB.Aggiorna(Query, PercorsoDatabase, "")

        ' Holidays and Saturdays put every hour at 50%, whatever the total.
        If Ds1.Tables(0).Rows(0).Item(15) = "Festivo" Or Ds1.Tables(0).Rows(0).Item(5) = "Sa" Then
            straord(0, 0) = "Straordinario 50%"
            straord(0, 1) = "50"
            straord(0, 2) = ore
            straord(0, 3) = giornata
        Else
            If Ds1.Tables(0).Rows(0).Item(5) = "Do" Then
                ' On a Sunday, the first 6 hours go at 10% and the rest at 50%. For example, 8
                ' hours give 6 at 10% and 2 at 50%, while 5 hours go entirely at 50%.
                If ore < 6 Then
                    straord(0, 0) = "Straordinario 50%"
                    straord(0, 1) = "50"
                    straord(0, 2) = ore
                    straord(0, 3) = giornata
                Else
                    straord(0, 0) = "Straordinario 10%"
                    straord(0, 1) = "10"
                    straord(0, 2) = 6
                    straord(0, 3) = giornata
                    straord(1, 0) = "Straordinario 50%"
                    straord(1, 1) = "50"
                    straord(1, 2) = ore - 6
                    straord(1, 3) = giornata

                    'Inserisce il recupero mancante in griglia recuperi
                    Query = "INSERT INTO Recuperi (CodDip, CognomeNome, Anno, Mese, Giorno, Ore) VALUES (" & Coddip & " , '" & CognomeNome.Replace("'", "''") & "', " & anno & ", " & mese & ", " & giornata & ", 8)"
                    ' The recovery row always records 8 hours, however many overtime hours past 6
                    ' were worked.
                    GestioneDB.Aggiorna(Query, PercorsoDatabase, "")
                    Recupero = True

                End If

            Else


                ' On weekdays the first 2 hours go at 25%, the third at 30% and the rest at 50%.
                ' For example, 4.5 hours give 2, 1 and 1.5.
                If ore > 3 Then
                    straord(0, 0) = "Straordinario 25%"
                    straord(0, 1) = "25"
                    straord(0, 2) = 2
                    straord(0, 3) = giornata
                    straord(1, 0) = "Straordinario 30%"
                    straord(1, 1) = "30"
                    straord(1, 2) = 1
                    straord(1, 3) = giornata
                    straord(2, 0) = "Straordinario 50%"
                    straord(2, 1) = "50"
                    straord(2, 2) = ore - 3
                    straord(2, 3) = giornata
                Else
                    ' For example, 2.5 hours give 2 at 25% and 0.5 at 30%.
                    If ore > 2 And ore <= 3 Then
                        straord(0, 0) = "Straordinario 25%"
                        straord(0, 1) = "25"
                        straord(0, 2) = 2
                        straord(0, 3) = giornata
                        straord(1, 0) = "Straordinario 30%"
                        straord(1, 1) = "30"
                        straord(1, 2) = ore - 2
                        straord(1, 3) = giornata

                    Else
                        ' Up to 2 hours, including zero or negative values, all go in a single 25%
                        ' band. A zero band is later skipped by the ore2 check.
                        straord(0, 0) = "Straordinario 25%"
                        straord(0, 1) = "25"
                        straord(0, 2) = ore
                        straord(0, 3) = giornata
                    End If

                End If
            End If

        End If
        Dim Modificato As Boolean = False
        Dim risultato As Integer
        Dim r As Int16
        ConnessioneDB.Open()
        ' The delete, the inserts and the TipoStraord update either all commit or are all rolled
        ' back, and the exception is then rethrown.
        Dim Trans As SQLiteTransaction = ConnessioneDB.BeginTransaction
        Try
        'elimina Straordinari
        Query = "DELETE FROM DettaglioStraordinari2 WHERE Anno = " & anno & " AND Mese = " & mese & " AND Giorno = " & giornata & " AND CodDip = " & Coddip
        cmd = New SQLite.SQLiteCommand(Query, ConnessioneDB)
        risultato = (cmd.ExecuteNonQuery())

        For j = 0 To 31


            ' Bands are filled from index 0 without gaps, so the first empty label marks the end
            ' of the list.
            If straord(j, 0) = Nothing Then
                Exit For
            End If
            Dim ore2 As Double
            ' Zero-hour bands are dropped after arrotondaDif processes them. This matters when the
            ' 50% remainder or the 30% remainder is exactly zero.
            ore2 = arrotondaDif(straord(j, 2))
            If ore2 <> 0 Then
                ' The labels built above start with a capital S. The case-sensitive search
                ' therefore does not match them, and the Else branch stores the ore2 value.
                If straord(j, 0).IndexOf("straordinar") <> -1 Then
                    ' Numbers are converted with the current culture, so a decimal comma is
                    ' replaced with a dot before being placed in the SQL text.
                    Query = "INSERT INTO DettaglioStraordinari2 (CodDip, CognomeNome, Anno, Mese, Giorno, Descrizione, Maggiorazione, TotaleOre) VALUES (" & Coddip & " , '" & CognomeNome.Replace("'", "''") & "', " & anno & ", " & mese & ", " & straord(j, 3) & ", '" & straord(j, 0) & "', " & CDbl(straord(j, 1)).ToString.Replace(",", ".") & " , " & CDbl(straord(j, 2)).ToString.Replace(",", ".") & ")"
                Else
                    Query = "INSERT INTO DettaglioStraordinari2 (CodDip, CognomeNome, Anno, Mese, Giorno, Descrizione, Maggiorazione, TotaleOre) VALUES (" & Coddip & " , '" & CognomeNome.Replace("'", "''") & "', " & anno & ", " & mese & ", " & straord(j, 3) & ", '" & straord(j, 0) & "', " & CDbl(straord(j, 1)).ToString.Replace(",", ".") & " , " & ore2.ToString.Replace(",", ".") & ")"

                End If

                cmd = New SQLite.SQLiteCommand(Query, ConnessioneDB)
                risultato = (cmd.ExecuteNonQuery())

                ' Only the first band, in band order, whose label matches a Straordinari
                ' description sets TipoStraord. Later bands leave it unchanged.
                If Modificato = False Then
                    For r = 0 To ds.Tables(0).Rows.Count - 1
                        If ds.Tables(0).Rows(r).Item(1) = straord(j, 0) Then
                            If ds.Tables(0).Rows(r).Item(3) = "straordinarie" Then
                                Query = "UPDATE Cartellino SET TipoStraord = '" & straord(j, 0) & "' WHERE Anno = " & anno & " AND Mese = " & mese & " AND Giorno = " & giornata & " AND CodDip = " & Coddip
                                cmd = New SQLite.SQLiteCommand(Query, ConnessioneDB)
                                risultato = (cmd.ExecuteNonQuery())
                                Modificato = True
                            End If
                        End If
                    Next
                End If
            End If
        Next
        Trans.Commit()
        Catch
            Trans.Rollback()
            Throw
        Finally
        ConnessioneDB.Close()
        End Try


    End Sub

    ''' <summary>
    ''' Uses the same load-and-store flow as AggiornaStraordinari3 but with only one band. There is
    ''' no Recuperi handling, so existing recovery rows for the day are left as they are.
    ''' </summary>
    Public Sub AggiornaStraordinari4(ByVal Coddip As Integer, ByVal CognomeNome As String, ByVal mese As Integer, ByVal anno As Integer, ByVal qual As String, ByVal giornata As Int16)
        'Variabili codice
        Dim Query As String
        Dim ConnessioneDB As System.Data.SQLite.SQLiteConnection
        Dim Ds1 As System.Data.DataSet
        Dim adp1 As System.Data.SQLite.SQLiteDataAdapter
        'Apriamo la connessione con il database
        Dim cmd As System.Data.SQLite.SQLiteCommand

        'carica lo straordinario
        Query = "SELECT * FROM Cartellino WHERE Anno = " & anno & " AND Mese = " & mese & " AND Giorno = " & giornata & " AND CodDip = " & Coddip

        Dim ConStringDB As String = PercorsoDatabase
        ConnessioneDB = New System.Data.SQLite.SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & ConStringDB)

        adp1 = New System.Data.SQLite.SQLiteDataAdapter(Query, ConnessioneDB)
        Ds1 = New System.Data.DataSet

        ConnessioneDB.Open()
        adp1.Fill(Ds1, "Cartellino")
        ConnessioneDB.Close()

        Query = "SELECT * FROM Straordinari WHERE Qualifica = @qual AND TipoOre = 'straordinarie' ORDER BY Maggiorazione DESC"
        'Setup DB Connection
        Dim ds As System.Data.DataSet
        ds = New DataSet


        adp1 = New System.Data.SQLite.SQLiteDataAdapter(Query, ConnessioneDB)
        adp1.SelectCommand.Parameters.AddWithValue("@qual", If(qual, ""))

        ConnessioneDB.Open()
        adp1.Fill(ds, "Straordinari")
        ConnessioneDB.Close()
        cmd = New System.Data.SQLite.SQLiteCommand(Query, ConnessioneDB)

        Dim ore As Double
        Dim straord(31, 3) As String
        ore = Ds1.Tables(0).Rows(0).Item(14)
        ' Holidays and Sundays put all hours at 100% under 'Straordinario x 2'.
        If Ds1.Tables(0).Rows(0).Item(15) = "Festivo" Or Ds1.Tables(0).Rows(0).Item(5) = "Do" Then
            straord(0, 0) = "Straordinario x 2"
            straord(0, 1) = "100"
            straord(0, 2) = ore
            straord(0, 3) = giornata
        Else

            ' Saturdays and weekdays give the same result: all hours at 50% under 'Straordinario x
            ' 1.5'.
            If Ds1.Tables(0).Rows(0).Item(5) = "Sa" Then
                straord(0, 0) = "Straordinario x 1.5"
                straord(0, 1) = "50"
                straord(0, 2) = ore
                straord(0, 3) = giornata


            Else
                straord(0, 0) = "Straordinario x 1.5"
                straord(0, 1) = "50"
                straord(0, 2) = ore
                straord(0, 3) = giornata


            End If
        End If
        Dim j As Integer
        Dim Modificato As Boolean = False
        Dim risultato As Integer
        Dim r As Int16
        ConnessioneDB.Open()
        Dim Trans As SQLiteTransaction = ConnessioneDB.BeginTransaction
        Try
        'elimina Straordinari
        Query = "DELETE FROM DettaglioStraordinari2 WHERE Anno = " & anno & " AND Mese = " & mese & " AND Giorno = " & giornata & " AND CodDip = " & Coddip
        cmd = New SQLite.SQLiteCommand(Query, ConnessioneDB)
        risultato = (cmd.ExecuteNonQuery())

        ' Storage works as in AggiornaStraordinari3: delete, insert non-zero bands and set
        ' TipoStraord once, all within one transaction.
        For j = 0 To 31


            If straord(j, 0) = Nothing Then
                Exit For
            End If
            Dim ore2 As Double
            ore2 = arrotondaDif(straord(j, 2))
            If ore2 <> 0 Then
                If straord(j, 0).IndexOf("straordinar") <> -1 Then
                    Query = "INSERT INTO DettaglioStraordinari2 (CodDip, CognomeNome, Anno, Mese, Giorno, Descrizione, Maggiorazione, TotaleOre) VALUES (" & Coddip & " , '" & CognomeNome.Replace("'", "''") & "', " & anno & ", " & mese & ", " & straord(j, 3) & ", '" & straord(j, 0) & "', " & CDbl(straord(j, 1)).ToString.Replace(",", ".") & " , " & CDbl(straord(j, 2)).ToString.Replace(",", ".") & ")"
                Else
                    Query = "INSERT INTO DettaglioStraordinari2 (CodDip, CognomeNome, Anno, Mese, Giorno, Descrizione, Maggiorazione, TotaleOre) VALUES (" & Coddip & " , '" & CognomeNome.Replace("'", "''") & "', " & anno & ", " & mese & ", " & straord(j, 3) & ", '" & straord(j, 0) & "', " & CDbl(straord(j, 1)).ToString.Replace(",", ".") & " , " & ore2.ToString.Replace(",", ".") & ")"

                End If

                cmd = New SQLite.SQLiteCommand(Query, ConnessioneDB)
                risultato = (cmd.ExecuteNonQuery())

                If Modificato = False Then
                    For r = 0 To ds.Tables(0).Rows.Count - 1
                        If ds.Tables(0).Rows(r).Item(1) = straord(j, 0) Then
                            If ds.Tables(0).Rows(r).Item(3) = "straordinarie" Then
                                Query = "UPDATE Cartellino SET TipoStraord = '" & straord(j, 0) & "' WHERE Anno = " & anno & " AND Mese = " & mese & " AND Giorno = " & giornata & " AND CodDip = " & Coddip
                                cmd = New SQLite.SQLiteCommand(Query, ConnessioneDB)
                                risultato = (cmd.ExecuteNonQuery())
                                Modificato = True
                            End If
                        End If
                    Next
                End If
            End If
        Next

        Trans.Commit()
        Catch
            Trans.Rollback()
            Throw
        Finally
        ConnessioneDB.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Works out the night hours of a day from up to three start/end time pairs and replaces all of
    ''' the day's detail rows with one 'Orario Notturno' row at 0% surcharge. Any exception,
    ''' including a missing Cartellino row, is caught and ignored, so the caller gets no signal that
    ''' it failed.
    ''' </summary>
    Public Sub AggiornaStraordinari5(ByVal Coddip As Integer, ByVal CognomeNome As String, ByVal mese As Integer, ByVal anno As Integer, ByVal qual As String, ByVal giornata As Int16)
        Try
            Dim Query As String
            Dim ConnessioneDB As System.Data.SQLite.SQLiteConnection
            Dim Ds1 As System.Data.DataSet
            Dim adp1 As System.Data.SQLite.SQLiteDataAdapter
            'Apriamo la connessione con il database

            Query = "SELECT * FROM Cartellino WHERE Anno = " & anno & " AND Mese = " & mese & " AND Giorno = " & giornata & " AND CodDip = " & Coddip

            Dim ConStringDB As String = PercorsoDatabase
            ConnessioneDB = New System.Data.SQLite.SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & ConStringDB)

            adp1 = New System.Data.SQLite.SQLiteDataAdapter(Query, ConnessioneDB)
            Ds1 = New System.Data.DataSet

            ConnessioneDB.Open()
            adp1.Fill(Ds1, "Cartellino")
            ConnessioneDB.Close()

            Dim orari(5) As String
            Dim k As Integer
            ' Cartellino columns 6 to 11 are read as three consecutive start/end pairs. A DBNull
            ' value becomes an empty string, which fails IsDate.
            For k = 0 To 5
                orari(k) = Ds1.Tables(0).Rows(0).Item(6 + k).ToString()
            Next
            Dim notturno As String = ""

            ' An end time below its start time is treated as crossing midnight, and the end value
            ' is taken as the hours after midnight. With all three pairs present, the third pair
            ' is checked first.
            If IsDate(orari(0)) And IsDate(orari(1)) And IsDate(orari(2)) And IsDate(orari(3)) And IsDate(orari(4)) And IsDate(orari(5)) Then
                If Ore2Double(orari(5)) < Ore2Double(orari(4)) Then
                    notturno = Ore2Double(orari(5))
                End If
                ' If the second pair crosses midnight, its end value and the whole length of the
                ' third pair are added. Because notturno is a String, + converts it to Double,
                ' adds the numbers, and stores the result back as text.
                If Ore2Double(orari(3)) < Ore2Double(orari(2)) Then
                    If notturno = "" Then notturno = "0"
                    notturno = notturno + Ore2Double(orari(3))
                    notturno = notturno + (Ore2Double(orari(5)) - Ore2Double(orari(4)))
                End If
            ElseIf IsDate(orari(0)) And IsDate(orari(1)) And IsDate(orari(2)) And IsDate(orari(3)) Then
                If Ore2Double(orari(3)) < Ore2Double(orari(2)) Then
                    notturno = Ore2Double(orari(3))
                End If
            ElseIf IsDate(orari(0)) And IsDate(orari(1)) Then
                If Ore2Double(orari(1)) < Ore2Double(orari(0)) Then
                    notturno = Ore2Double(orari(1))
                End If
            End If
            ' Rounds to 2 decimals only when some night hours were found. Otherwise notturno stays
            ' empty and an empty quoted TotaleOre is inserted.
            If notturno = "" Then
            Else
                Dim notturno2 As Double = notturno
                notturno = System.Math.Round(notturno2, 2)
            End If
            ' Deletes every detail row for the day, including rows written by
            ' AggiornaStraordinari3 or AggiornaStraordinari4. The delete and the insert are
            ' separate GestioneDB calls, not a single transaction.
            Query = "DELETE FROM DettaglioStraordinari2 WHERE Anno = " & anno & " AND Mese = " & mese & " AND Giorno = " & giornata & " AND CodDip = " & Coddip
            GestioneDB.Aggiorna(Query, PercorsoDatabase, "")
            ' TotaleOre is passed as quoted text, with a decimal comma changed to a dot.
            Query = "INSERT INTO DettaglioStraordinari2 (CodDip, CognomeNome, Anno, Mese, Giorno, Descrizione, Maggiorazione, TotaleOre) VALUES (" & Coddip & " , '" & CognomeNome.Replace("'", "''") & "', " & anno & ", " & mese & ", " & giornata & ", 'Orario Notturno', 0, '" & notturno.Replace(",", ".") & "')"
            GestioneDB.Aggiorna(Query, PercorsoDatabase, "")
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
