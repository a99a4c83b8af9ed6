' Splits one employee's hours for a single day into surcharge bands and rewrites that day's detail
' rows. Several Opzione values hand the work to a sibling AggiornaStraordinari routine and return.
' Otherwise it reads the day's Cartellino rows and the qualification's Straordinari bands, and
' fills an in-memory table of description, surcharge, hours and day. It then writes that table to
' DettaglioStraordinari2 in one transaction. Ordinary hours are allocated before overtime, and
' within each group bands are tried from the highest Maggiorazione down, each taking part of what
' is left.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Data.Sql
Imports System.Security.AccessControl
Imports DataGridViewExtension
Imports Syncfusion.XlsIO
Imports Syncfusion.Drawing
Imports System.Math
Imports System.Web
Imports System.Media

Partial Public Class Form1

    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Coddip, anno, mese and giornata select the day, qual selects the band set, and CognomeNome
    ''' is only stored on the inserted detail rows. The Opzione checks below are exact,
    ''' case-sensitive comparisons, so any value not listed falls through to the generic
    ''' calculation.
    ''' </summary>
    Public Sub AggiornaStraordinari2(ByVal Coddip As Integer, ByVal CognomeNome As String, ByVal mese As Integer, ByVal anno As Integer, ByVal qual As String, ByVal giornata As Int16)
        If Opzione = "welleromessina" Then
            AggiornaStraordinari3(Coddip, CognomeNome, mese, anno, qual, giornata)
            Exit Sub
        End If

        If Opzione = "welleromalta" Then
            AggiornaStraordinari4(Coddip, CognomeNome, mese, anno, qual, giornata)
            Exit Sub
        End If

        If Opzione = "ralritro" Then
            AggiornaStraordinari5(Coddip, CognomeNome, mese, anno, qual, giornata)
            Exit Sub
        End If

        If Opzione = "valtato" Then
            AggiornaStraordinari6(Coddip, CognomeNome, mese, anno, qual, giornata)
            Exit Sub
        End If

        If Opzione = "prinenex" Then
            AggiornaStraordinari7(Coddip, CognomeNome, mese, anno, qual, giornata)
            Exit Sub
        End If

        If Opzione = "dorlelia" Then
            AggiornaStraordinari8(Coddip, CognomeNome, mese, anno, qual, giornata)
            Exit Sub
        End If

        If Opzione = "Evratro" Then
            AggiornaStraordinari9(Coddip, CognomeNome, mese, anno, qual, giornata)
            Exit Sub
        End If

        'FACCIAMO UN CICLIO X AGGIORNARE GIORNO x GIORNO
        Dim strSQL As String = "SELECT * FROM Cartellino WHERE Anno = " & anno & " AND Mese = " & mese & " AND Giorno = " & giornata & " AND CodDip = " & Coddip
        Dim conStr As String
        conStr = PercorsoDatabase
        ' prima prendiamo le ore del cartellino
        Dim scn As New SQLite.SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & conStr)
        ' All three reads share one connection, opened just before each Fill and closed in a
        ' Finally, so a failing query does not leave it open.
        Dim objDataAdapter As New SQLite.SQLiteDataAdapter(strSQL, scn)
        Dim dsCartellino As New DataSet()
        scn.Open()
        Try
            objDataAdapter.Fill(dsCartellino, "Cartellino")
        Finally
            scn.Close()
        End Try
        ' poi prendiamo gli straordinari ORDINARIE
        Dim strSQL1 As String
        ' The descending order matters: the allocation loops walk these rows in order, so
        ' higher-surcharge bands take hours before cheaper bands see what remains.
        strSQL1 = "SELECT * FROM Straordinari WHERE Qualifica = @qual AND TipoOre = 'ordinarie' ORDER BY Maggiorazione DESC"
        Dim dshs As New DataSet()
        objDataAdapter = New SQLite.SQLiteDataAdapter(strSQL1, scn)
        objDataAdapter.SelectCommand.Parameters.AddWithValue("@qual", qual)
        scn.Open()
        Try
            objDataAdapter.Fill(dshs, "Straordinari")
        Finally
            scn.Close()
        End Try
        'prendiamo le STRAORD.
        Dim strSQL2 As String
        strSQL2 = "SELECT * FROM Straordinari WHERE Qualifica = @qual AND TipoOre = 'straordinarie' ORDER BY Maggiorazione DESC"
        Dim ds As New DataSet()
        objDataAdapter = New SQLite.SQLiteDataAdapter(strSQL2, scn)
        objDataAdapter.SelectCommand.Parameters.AddWithValue("@qual", qual)
        scn.Open()
        Try
            objDataAdapter.Fill(ds, "Straordinari")
        Finally
            scn.Close()
        End Try
        Dim cmd As New SQLite.SQLiteCommand(strSQL2, scn)
        Dim righecancellate As Integer
        Dim orelavoratetaglio As Double
        Dim oredastraordlav As Double
        Dim orecalcolate As Double
        Dim risultato1 As String
        ' matrice sx= dettaglio , secondo = maggiorazione, terzo = totale ore, quarto = giorno
        Dim scompMatrix(31, 3) As String
        ' i indexes scompMatrix, which has 32 slots (0 to 31). Slots are filled from 0 without
        ' gaps, and a description gets a new slot only if no earlier slot already holds it.
        Dim i As Integer
        Dim altrotaglio As Double
        ' raterip holds column 4 of the card row. It is carried in slot 3 of the table and ends up
        ' in the Giorno column of each inserted detail row.
        Dim raterip As Integer
        Dim cicloi As Int16
        'ora facciamo il ciclo x popolare la matrice
        For Each foundRow1 As DataRow In dsCartellino.Tables(0).Rows
            ' attenzione : adesso carichiamo i valori nuovi
            raterip = foundRow1.Item(4)
            ' Column 12 holds the ordinary hours to allocate and column 14 the overtime hours.
            ' Both are reduced as bands take their share. Column 13 equal to "RipComp" sends all
            ' overtime to a single compensatory-rest entry instead of the overtime bands.
            orelavoratetaglio = foundRow1.Item(12)
            oredastraordlav = foundRow1.Item(14)
            risultato1 = ""
            If Not Convert.IsDBNull(foundRow1.Item(13)) Then
                If CStr(foundRow1.Item(13)) = "RipComp" Then risultato1 = "RipComp"
            End If
            If orelavoratetaglio = 0.0 And oredastraordlav = 0.0 Then
                Continue For
            End If

            If orelavoratetaglio <> 0.0 Then
                For Each foundRowo As DataRow In dshs.Tables(0).Rows
                    orecalcolate = 0.0
                    'salto se sono uno straordinario con solo txt
                    If foundRowo.Item(3) = "straordinarie" Then Continue For
                    ' A band with an empty column 7 has no time split and is ignored in the
                    ' ordinary pass.
                    If foundRowo.Item(7) = "" Then
                        Continue For
                    Else
                        ' When overtime is present and Opzione is not Fum, CalcolaOre also
                        ' receives the overtime figure. Otherwise CalcolaOre3 is called with both
                        ' extra arguments at zero.
                        If Opzione = "Fum" Or oredastraordlav = 0 Then
                            orecalcolate = CalcolaOre3(foundRow1, foundRowo, 0.0, 0.0)
                        Else
                            orecalcolate = CalcolaOre(foundRow1, foundRowo, oredastraordlav, 0.0)
                        End If
                        ' Capping keeps ordinary entries within the hours worked. With 8 ordinary
                        ' hours and a band returning 10, only 8 are recorded, the remainder drops
                        ' to 0, and the loop exits before any cheaper band is tried.
                        If orecalcolate > orelavoratetaglio Then orecalcolate = orelavoratetaglio
                        If Not orecalcolate = 0.0 Then
                            ' cerco nella matrice la prima 'ora a descrizione eguale o vuota
                            i = 0
                            Do While True
                                ' Lookup-or-append: an empty slot receives a new description, and
                                ' a slot with the same description accumulates hours. If all 32
                                ' slots hold other descriptions, the loop exits and these hours
                                ' are not recorded.
                                If scompMatrix(i, 0) = vbNullString Then
                                    ' inserisci qui
                                    scompMatrix(i, 0) = foundRowo.Item(1)
                                    scompMatrix(i, 1) = foundRowo.Item(2)
                                    scompMatrix(i, 2) = orecalcolate
                                    scompMatrix(i, 3) = raterip
                                    Exit Do
                                End If
                                If scompMatrix(i, 0) = foundRowo.Item(1) Then
                                    ' inserisci qui
                                    scompMatrix(i, 2) += orecalcolate
                                    Exit Do
                                End If
                                i = i + 1
                                If i>31 Then
                                     Exit Do
                                End If
                            Loop
                        End If
                        orelavoratetaglio = arrotonda(orelavoratetaglio - orecalcolate)
                    End If
                    ' The remainder is cut after every band, including bands that returned zero,
                    ' so this test ends the pass once ordinary hours are used up.
                    If orelavoratetaglio <= 0.0 Then Exit For
                Next
            End If
            ' ripristino compensativo prima degli straordinari
            If Not oredastraordlav = 0.0 Then
                ' Compensatory rest bypasses the bands. The full overtime goes into one "RipComp"
                ' entry with surcharge 0, merged with any RipComp entry an earlier card row
                ' created.
                If risultato1 = "RipComp" Then
                    'cerchiamo nella matrice la prima 'ora a descrizione eguale o vuota
                    i = 0
                    Do While True
                        If scompMatrix(i, 0) = vbNullString Then
                            ' inserisci qui
                            scompMatrix(i, 0) = "RipComp"
                            scompMatrix(i, 1) = "0"
                            scompMatrix(i, 2) = oredastraordlav
                            scompMatrix(i, 3) = raterip
                            Exit Do
                        End If
                        If scompMatrix(i, 0) = "RipComp" Then
                            ' inserisci qui
                            scompMatrix(i, 2) +=  oredastraordlav
                            Exit Do
                        End If
                        i=i+1
                        If i>31 Then
                             Exit Do
                        End If
                    Loop
                Else
                    'ora parte straordinario lavorativo
                    For Each foundRowo As DataRow In ds.Tables(0).Rows
                        orecalcolate = 0.0
                        ' risultato1 is reused here for the band description. Its RipComp check
                        ' for this card row is already done, and it is reset at the next row.
                        risultato1 = foundRowo.Item(1).ToString
                        'salto se sono uno straordinario con solo txt
                        If foundRowo.Item(3) = "ordinarie" Then Continue For
                        ' Weekday overtime bands need ordinary hours on the day, except for
                        ' MelvoNix. Holiday bands apply only when there are no ordinary hours.
                        If foundRowo.Item(4) = "lavorativo" And foundRow1.Item(12) = 0 And Not Opzione = "MelvoNix" Then Continue For 'straordinario lav festivo
                        If foundRowo.Item(4) = "festivo" And Not foundRow1.Item(12) =0 Then Continue For 'straordinario festivo lav
                        ' For MelvoNix, Saturday overtime never goes into holiday bands.
                        If foundRow1.Item(5) = "Sa" And Opzione = "MelvoNix" And foundRowo.Item(4) = "festivo" Then Continue For 'straordinario SABATO
                        ' Only for renberix on a Saturday: this rewrites the cached band row
                        ' itself, so the insert and the TipoStraord match further down both use
                        ' the Saturday description and 50 surcharge.
                        If Opzione = "renberix" And foundRow1.Item(5) = "Sa" Then
                            foundRowo.Item(1) = "STRAORD. SABATO 50%"
                            foundRowo.Item(2) = "50"
                        End If
                        If Not foundRowo.Item(7) = "" Then
                            ' straordinario che deve essere diviso
                            orecalcolate = CalcolaOre(foundRow1, foundRowo, 0.0, foundRow1.Item(12))
                            ' For time-split overtime bands, CalcolaOre gets the ordinary hours as
                            ' its last argument, and a zero result skips the band.
                            If orecalcolate = 0.0 Then Continue For
                            ' Column 6 is a threshold on the overtime still unallocated. Only the
                            ' excess above it can go to this band, and the CalcolaOre result is
                            ' capped to that excess. If column 6 is empty or not exceeded, the
                            ' band takes nothing.
                            If foundRowo.Item(6) <> "" AndAlso oredastraordlav > CDbl(foundRowo.Item(6)) Then
                                altrotaglio = oredastraordlav - CDbl(foundRowo.Item(6))
                                If orecalcolate > altrotaglio Then orecalcolate = altrotaglio
                            Else
                                orecalcolate = 0.0
                            End If
                        Else
                            ' straordinario al 100%
                            If foundRowo.Item(6) <> "" AndAlso oredastraordlav > CDbl(foundRowo.Item(6)) Then
                                ' Example: with 3 overtime hours and column 6 = 2, this band takes
                                ' 1. A later band with an empty column 6 and column 5 = 2 sees the
                                ' remaining 2 and takes all of it.
                                altrotaglio = oredastraordlav - CDbl(foundRowo.Item(6))
                                orecalcolate = altrotaglio
                            ElseIf foundRowo.Item(5) <> "" AndAlso oredastraordlav <= CDbl(foundRowo.Item(5)) Then
                                ' Column 5 is an upper limit. The band takes the whole remainder
                                ' only when the remainder does not exceed it, and nothing
                                ' otherwise.
                                orecalcolate = oredastraordlav
                            End If

                        End If
                        'inserisci qui
                        If Not orecalcolate = 0.0 Then
                            ' cerco nella matrice la prima 'ora a descrizione eguale o vuota
                            i = 0
                            Do While True
                                If scompMatrix(i, 0) = vbNullString Then
                                    ' inserisci qui
                                    scompMatrix(i, 0) = foundRowo.Item(1)
                                    scompMatrix(i, 1) = foundRowo.Item(2)
                                    scompMatrix(i, 2) = orecalcolate
                                    scompMatrix(i, 3) = raterip
                                    Exit Do
                                End If
                                If scompMatrix(i, 0) = foundRowo.Item(1) Then
                                    ' inserisci qui
                                    scompMatrix(i, 2) += orecalcolate
                                    Exit Do
                                End If
                                i=i+1
                                If i>31 Then
                                     Exit Do
                                End If
                            Loop
                            ' Reducing the remaining overtime here means the column 5 and 6 tests
                            ' in later, lower-surcharge bands see only what higher bands left.
                            oredastraordlav = oredastraordlav - orecalcolate
                        End If
                    Next
                End If
            End If
        Next
        ' verificato makes sure Cartellino.TipoStraord is written at most once per call.
        Dim verificato = False
        ' QUA FINALMENTE INSERIAMOLA SU DB
        scn.Open()
        ' The delete and all inserts share one transaction, so a failure midway leaves the
        ' previous detail rows in place rather than a half-written day.
        Dim dbTrans = scn.BeginTransaction()
        Try
        ' The delete runs even when the table is empty, so a day whose hours are now zero ends
        ' with no detail rows.
        strSQL2 = "DELETE FROM DettaglioStraordinari2 WHERE Anno = " & anno & " AND Mese = " & mese & " AND Giorno = " & giornata & " AND CodDip = " & Coddip
        cmd = New SQLite.SQLiteCommand(strSQL2, scn)
        righecancellate = cmd.executenonquery()
        For i = 0 To 31
            ' Slots fill without gaps, so the first empty description marks the end of the used
            ' entries.
            If scompMatrix(i, 0) = vbNullString Then Exit For
            Dim orecalcolate1 As Double
            ' qui dobbiamo operare scarto o arrotondamento,a seconda della scelta, x iserirli nella tabella definitiva
            orecalcolate1 = arrotondaDif(scompMatrix(i, 2))
        
            ' IndexOf is case-sensitive. Descriptions containing lowercase "straordinar" store the
            ' raw summed hours, and all others store the arrotondaDif value.
            If Not scompMatrix(i, 0).IndexOf("straordinar") = -1 Then
                ' Numbers are concatenated into the SQL with commas replaced by dots, so a culture
                ' that writes decimals with a comma still yields dotted literals. The name and
                ' description go in as parameters.
                strSQL2 = "INSERT INTO DettaglioStraordinari2 (CodDip, CognomeNome, Anno, Mese, Giorno, Descrizione, Maggiorazione, TotaleOre) VALUES (" & Coddip & " , @nome, " & anno & ", " & mese & ", " & scompMatrix(i, 3) & ", @descr, " & CDbl(scompMatrix(i, 1)).ToString.Replace(",", ".") & " , " & CDbl(scompMatrix(i, 2)).ToString.Replace(",", ".") & ")"
            Else
                strSQL2 = "INSERT INTO DettaglioStraordinari2 (CodDip, CognomeNome, Anno, Mese, Giorno, Descrizione, Maggiorazione, TotaleOre) VALUES (" & Coddip & " , @nome, " & anno & ", " & mese & ", " & scompMatrix(i, 3) & ", @descr, " & CDbl(scompMatrix(i, 1)).ToString.Replace(",", ".") & " , " & orecalcolate1.ToString.Replace(",", ".") & ")"
            End If
            cmd = New SQLite.SQLiteCommand(strSQL2, scn)
            cmd.Parameters.AddWithValue("@nome", CognomeNome)
            cmd.Parameters.AddWithValue("@descr", scompMatrix(i, 0))
            righecancellate = cmd.executenonquery()
            ' qui controlliamo se lo straordinario è a giornata intera, solo la prima giornata viene contrassegnata per il resoconto
            If Not verificato Then
                ' An entry qualifies only if its description matches a straordinarie band loaded
                ' earlier. Because entries are appended in band order, the first match is the
                ' highest-surcharge overtime band entered first. For renberix on Saturday, the
                ' rewritten cached row makes the Saturday description match.
                For cicloi = 0 To (ds.Tables(0).Rows.Count) -1
                If ds.Tables(0).Rows(cicloi).Item(1) = scompMatrix(i, 0) Then
                    If ds.Tables(0).Rows(cicloi).Item(3) = "straordinarie" Then
                        ' qui prendo quello di più alta maggiorazione
                        strSQL2 = "UPDATE Cartellino SET TipoStraord = @descr WHERE Anno = " & anno & " AND Mese = " & mese & " AND Giorno = " & giornata & " AND CodDip = " & Coddip
                        cmd = New SQLite.SQLiteCommand(strSQL2, scn)
                        cmd.Parameters.AddWithValue("@descr", scompMatrix(i, 0))
                        righecancellate = cmd.executenonquery()
                        verificato = True
                    End If
                End If
                Next
            End If
        Next
        dbTrans.Commit()
        Catch
            ' Any failure undoes the delete, inserts and update, then rethrows to the caller.
            dbTrans.Rollback()
            Throw
        Finally
            ' The connection is closed and disposed whether the transaction committed or rolled
            ' back.
            scn.Close()
            scn.Dispose()
        End Try
    End Sub


End Class
