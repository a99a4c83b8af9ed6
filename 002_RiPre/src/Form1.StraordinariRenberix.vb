' Holds part of the main form's logic. It computes monthly allowance rows for one employee from
' the time-card table, fills the deadlines grid from the Scadenze and Dipendenti tables, and opens
' employee detail and export forms from grid and menu events. Queries go through
' SelezionaParametriPosizionali, which binds positional @p0, @p1… parameters. The allowance
' routine writes through InserisciDettaglio on a connection it opens itself. Most procedures wrap
' their whole body in a Try with an empty Catch, so a failing query or a missing row ends the
' procedure without any message.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Richiesto da Progettazione Windows Form

    Private Function SelezionaParametriPosizionali(ByVal query As String, ByVal ParamArray valori() As Object) As DataSet
        ' Values are bound in array order as @p0, @p1 and so on, so the query text must use
        ' exactly those names. The data adapter opens and closes the connection itself during
        ' Fill, and the caller reads the result from Tables(0).
        Dim ds As New DataSet
        Using cn As New SQLite.SQLiteConnection("Providername=System.Data.SQLite;Data Source=" + PercorsoDatabase)
            Using cmd As New SQLite.SQLiteCommand(query, cn)
                For i As Integer = 0 To valori.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i.ToString, valori(i))
                Next
                Using da As New SQLite.SQLiteDataAdapter(cmd)
                    da.Fill(ds)
                End Using
            End Using
        End Using
        Return ds
    End Function

    ''' <summary>
    ''' Runs on the caller's connection, which must already be open. totale is an Object so callers
    ''' can pass either a Double amount or the string "1". The return value is the affected row
    ''' count from ExecuteNonQuery.
    ''' </summary>
    Private Function InserisciDettaglio(ByVal conn As SQLite.SQLiteConnection, ByVal cod As String, ByVal cognomenome As String, ByVal anno As String, ByVal mese As String, ByVal giorno As String, ByVal descrizione As String, ByVal totale As Object) As Integer
        Using comm As New SQLite.SQLiteCommand("INSERT INTO DettaglioStraordinari2 (CodDip, CognomeNome, Anno, Mese, Giorno, Descrizione, TotaleOre) VALUES (@cod, @nome, @anno, @mese, @giorno, @descr, @totale)", conn)
            comm.Parameters.AddWithValue("@cod", cod)
            comm.Parameters.AddWithValue("@nome", cognomenome)
            comm.Parameters.AddWithValue("@anno", anno)
            comm.Parameters.AddWithValue("@mese", mese)
            comm.Parameters.AddWithValue("@giorno", giorno)
            comm.Parameters.AddWithValue("@descr", descrizione)
            comm.Parameters.AddWithValue("@totale", totale)
            Return comm.ExecuteNonQuery()
        End Using
    End Function

    Sub straordinarirenberix(ByVal anno As String, ByVal mese As String, ByVal codiceutente As String)
        Try

            Dim cercaut As String = "Select * from dipendenti where id = @p0 order by id asc"
            Dim dsDipendente As New DataSet
            ' A Nothing code is sent as an empty string. If no employee matches, Rows(0) below
            ' throws, and the empty Catch ends the sub with nothing written.
            dsDipendente = SelezionaParametriPosizionali(cercaut, If(codiceutente, ""))

            ' Processing is skipped when both column 54 and column 55 are zero. If either is
            ' non-zero, allowances are computed.
            If dsDipendente.Tables(0).Rows(0)(54) = 0 And dsDipendente.Tables(0).Rows(0)(55) = 0 Then

            Else
                Using conn As New SQLite.SQLiteConnection("Providername=System.Data.SQLite;Data Source=" + PercorsoDatabase)

                For rr As Integer = 0 To dsDipendente.Tables(0).Rows.Count - 1

                    Dim cod As String = dsDipendente.Tables(0).Rows(rr)(0).ToString
                    Dim cognomenome As String = dsDipendente.Tables(0).Rows(rr)(1).ToString + " " + dsDipendente.Tables(0).Rows(rr)(2).ToString


                    ' Column 52 holds the fixed overtime amount. Every "Straordinario Fisso" row
                    ' inserted below records it, converted with CDbl.
                    Dim straordinarioFisso As String = dsDipendente.Tables(0).Rows(rr)(52).ToString
                    ' An empty or "0" amount skips the employee before the connection is opened,
                    ' so no delete runs for them.
                    If straordinarioFisso = "" Or straordinarioFisso = "0" Then Continue For
                    Dim cerca As String = "Select * from cartellino where anno = @p0 and mese = @p1 and coddip = @p2"

                    Dim dtff As New DataSet
                    dtff = SelezionaParametriPosizionali(cerca, If(anno, ""), If(mese, ""), cod)


                    ' The connection is opened and closed inside the employee loop, because Open
                    ' and Close pair up once per row.
                    conn.Open()
                    Dim tr5 As SQLite.SQLiteTransaction
                    tr5 = conn.BeginTransaction
                    ' Clearing this month's three allowance kinds first lets a rerun replace them
                    ' instead of duplicating them; other descriptions are left alone. The delete
                    ' runs inside the transaction, so if the inserts are never committed the
                    ' month's rows stay as they were.
                    Using del As New SQLite.SQLiteCommand("delete from dettaglioStraordinari2 where coddip = @cod and cognomenome = @nome and anno = @anno and mese = @mese and (Descrizione = 'Trasferta' or Descrizione = 'Straordinario Fisso'or Descrizione = 'Pernottamento')", conn)
                        del.Parameters.AddWithValue("@cod", cod)
                        del.Parameters.AddWithValue("@nome", cognomenome)
                        del.Parameters.AddWithValue("@anno", If(anno, ""))
                        del.Parameters.AddWithValue("@mese", If(mese, ""))
                        del.ExecuteNonQuery()
                    End Using

                    Dim sql As String = ""
                    Dim numm As Integer

                    ' Each time-card row is one day. Column 5 holds the weekday abbreviation and
                    ' column 4 holds the day number, which is written as Giorno.
                    For cc As Integer = 0 To dtff.Tables(0).Rows.Count - 1

                        ' Saturday and Sunday rows test column 14, and all other days test column
                        ' 12. The value is compared numerically with 0.
                        If dtff.Tables(0).Rows(cc)(5).ToString = "Sa" Or dtff.Tables(0).Rows(cc)(5).ToString = "Do" Then
                            ' For example, on a Saturday where column 14 is 2, this branch inserts
                            ' "Straordinario Fisso" with the column 52 amount and "Trasferta" with
                            ' 1.
                            If dtff.Tables(0).Rows(cc)(14).ToString <> 0 Then
                                sql = ""
                                numm = InserisciDettaglio(conn, cod, cognomenome, anno, mese, dtff.Tables(0).Rows(cc)(4).ToString, "Straordinario Fisso", CDbl(straordinarioFisso))
                                numm = InserisciDettaglio(conn, cod, cognomenome, anno, mese, dtff.Tables(0).Rows(cc)(4).ToString, "Trasferta", "1")
                            End If
                            ' Non-zero hours alone are not enough here: column 21 must also
                            ' contain the marker "!Pernottamento!". A Sunday with column 14 = 3
                            ' and that marker therefore produces three rows in total: the two
                            ' above plus "Pernottamento" with 1.
                            If dtff.Tables(0).Rows(cc)(14).ToString <> 0 And dtff.Tables(0).Rows(cc)(21).ToString.IndexOf("!Pernottamento!") <> -1 Then
                                sql = ""
                                numm = InserisciDettaglio(conn, cod, cognomenome, anno, mese, dtff.Tables(0).Rows(cc)(4).ToString, "Pernottamento", "1")
                            End If
                        Else
                            ' The weekday path mirrors the weekend path but reads its hours from
                            ' column 12.
                            If dtff.Tables(0).Rows(cc)(12).ToString <> 0 Then
                                sql = ""
                                numm = InserisciDettaglio(conn, cod, cognomenome, anno, mese, dtff.Tables(0).Rows(cc)(4).ToString, "Straordinario Fisso", CDbl(straordinarioFisso))
                                numm = InserisciDettaglio(conn, cod, cognomenome, anno, mese, dtff.Tables(0).Rows(cc)(4).ToString, "Trasferta", "1")
                            End If


                            If dtff.Tables(0).Rows(cc)(12).ToString <> 0 And dtff.Tables(0).Rows(cc)(21).ToString.IndexOf("!Pernottamento!") <> -1 Then
                                sql = ""
                                numm = InserisciDettaglio(conn, cod, cognomenome, anno, mese, dtff.Tables(0).Rows(cc)(4).ToString, "Pernottamento", "1")
                            End If


                        End If


                    Next
                    ' The commit comes after the last day's inserts, so the delete and all of the
                    ' month's inserts for this employee are finalised together.
                    tr5.Commit()
                    conn.Close()
                Next
                End Using
            End If


        Catch ex As Exception

        End Try


    End Sub

    Private Sub DataGridView9_Sorted(sender As Object, e As EventArgs) Handles DataGridView9.Sorted
        ' After the grid is re-sorted, the row colours are recomputed so they match the new row
        ' order.
        cambiacolorescadenze()
    End Sub

    Private Sub DataGridView13_DoubleClick(sender As Object, e As EventArgs) Handles DataGridView13.DoubleClick
        Try
            Dim dtattest As DataSet
            ' Rows whose second cell parses to a number below 50 do nothing. A value that cannot
            ' be parsed throws, and the outer Catch swallows it.
            If CDbl(DataGridView13.SelectedRows(0).Cells(1).Value.ToString) < 50 Then
                Exit Sub
            End If

            ' The "Matricola " prefix is stripped from the same cell so that only the number is
            ' used in the lookup.
            Dim matr As String = DataGridView13.SelectedRows(0).Cells(1).Value.ToString.Replace("Matricola ", "")
            dtattest = GestioneDB.Seleziona("SELECT * FROM [Dipendenti] WHERE Matricola = " + matr, PercorsoDatabase, "")
            ' Form10 is shown before its text boxes are filled, and the boxes are loaded from
            ' fixed column positions of the first matching Dipendenti row.
            Form10.Show()
            Form10.TextBox17.Text = dtattest.Tables(0).Rows(0)(0).ToString
            Form10.TextBox13.Text = dtattest.Tables(0).Rows(0)(1).ToString
            Form10.TextBox12.Text = dtattest.Tables(0).Rows(0)(2).ToString
            Form10.TextBox14.Text = dtattest.Tables(0).Rows(0)(3).ToString
            Form10.TextBox15.Text = dtattest.Tables(0).Rows(0)(4).ToString
            Form10.TextBox16.Text = dtattest.Tables(0).Rows(0)(5).ToString
            Form10.TextBox18.Text = dtattest.Tables(0).Rows(0)(8).ToString
            Form10.TextBox29.Text = dtattest.Tables(0).Rows(0)(11).ToString
            Form10.TextBox28.Text = dtattest.Tables(0).Rows(0)(12).ToString
            Form10.TextBox40.Text = dtattest.Tables(0).Rows(0)(13).ToString

            ' Button2 is triggered only when both combo boxes already hold a value.
            If Form10.ComboBox4.Text <> "" And Form10.ComboBox5.Text <> "" Then Form10.Button2.PerformClick()
            ' Column 26 is read inside its own Try, so a failure there still leaves the form
            ' focused with the other fields filled.
            Try
                Form10.TextBox55.Text = dtattest.Tables(0).Rows(0)(26).ToString
                Form10.sederistorazione = dtattest.Tables(0).Rows(0)(26).ToString
            Catch ex As Exception

            End Try
            Form10.Focus()

        Catch ex As Exception
        End Try

    End Sub

    Private Sub Button36_Click(sender As Object, e As EventArgs) Handles Button36.Click
        mostratutto()
    End Sub

    Sub mostratutto()
        Try
            Dim DataDa As DateTime
            Dim DataA As DateTime
            ' ComboBox2 supplies a year, and the string is converted to a date implicitly. For
            ' example, "2024" gives 2024-01-01, and the next two steps turn DataA into 2024-12-31.
            DataDa = ComboBox2.Text + "-01-01"
            DataA = DataDa.AddYears(1)
            DataA = DataA.AddDays(-1)

            Dim mvstring As String
            ' Scadenze is joined to Dipendenti on CodRilVir, and the rows are grouped by name with
            ' the latest deadline first.
            mvstring = "SELECT Scadenze.Coddip, Scadenze.CognomeNome, Dipendenti.Qualifica, Scadenze.DescrizioneScadenza, Scadenze.DataScadenza  FROM Scadenze JOIN Dipendenti ON Scadenze.Coddip = Dipendenti.CodRilVir Order by Scadenze.CognomeNome asc, Scadenze.DataScadenza desc"

            Dim mvDtsrc As New DataSet
            mvDtsrc = GestioneDB.Seleziona(mvstring, PercorsoDatabase, "")
            Dim oo As Integer
            Dim dt As New DataSet
            dt.Tables.Add("")
            dt.Tables(0).Columns.Add("CodicePersonale")
            dt.Tables(0).Columns.Add("Nominativo")
            dt.Tables(0).Columns.Add("Categoria")
            dt.Tables(0).Columns.Add("Descrizione")
            dt.Tables(0).Columns.Add("Data")
            For oo = 0 To mvDtsrc.Tables(0).Rows.Count - 1
                ' Every field is copied as text. Substring(0, 10) keeps the first ten characters
                ' of the date text and throws if that text is shorter.
                Dim row As String() = New String(4) {mvDtsrc.Tables(0).Rows(oo)(0).ToString, mvDtsrc.Tables(0).Rows(oo)(1).ToString, mvDtsrc.Tables(0).Rows(oo)(2).ToString, mvDtsrc.Tables(0).Rows(oo)(3).ToString, mvDtsrc.Tables(0).Rows(oo)(4).ToString.Substring(0, 10)}
                dt.Tables(0).Rows.Add(row)
            Next
            ' Contract ends are added only when Opzione is not "renberix". They are limited to the
            ' selected company and to dismissal dates inside the year.
            If Opzione <> "renberix" Then
                Dim mvstring2 As String
                mvstring2 = "SELECT * FROM Dipendenti WHERE Azienda = @p0 AND Dimissione <= date(@p1) AND Dimissione >= date(@p2) Order by Dimissione, Cognome"
                Dim mvDtsrc2 As New DataSet
                ' The query text compares Dimissione to @p1 with <= and to @p2 with >=, so the end
                ' date must come before the start date in the argument list.
                mvDtsrc2 = SelezionaParametriPosizionali(mvstring2, If(Me.pivaSel, ""), Form86.convertidata(DataA), Form86.convertidata(DataDa))
                Dim pp As Integer
                For pp = 0 To mvDtsrc2.Tables(0).Rows.Count - 1
                    ' Each contract-end row reuses the five grid columns. Column 11 becomes the
                    ' personal code, name and surname are joined, and the description is fixed to
                    ' "Fine Contratto".
                    Dim row2 As String() = New String(4) {mvDtsrc2.Tables(0).Rows(pp)(11).ToString, mvDtsrc2.Tables(0).Rows(pp)(1).ToString + " " + mvDtsrc2.Tables(0).Rows(pp)(2).ToString, mvDtsrc2.Tables(0).Rows(pp)("Qualifica").ToString, "Fine Contratto", mvDtsrc2.Tables(0).Rows(pp)(7).ToString.Substring(0, 10)}
                    dt.Tables(0).Rows.Add(row2)
                Next
            End If

            Me.DataGridView9.DataSource = dt.Tables(0)

            Me.DataGridView9.AutoResizeColumns()
            ' dtFil9 keeps a reference to the bound table, and cambiacolorescadenze runs only
            ' after the grid has its data.
            dtFil9 = dt.Tables(0)
            cambiacolorescadenze()

            ' With no rows the grid is left empty and the tab title and selected tab stay as they
            ' were. Otherwise the tab is flagged and shown at index 7.
            If dt.Tables(0).Rows.Count = 0 Then
                Exit Sub
            End If
            TabPage9.Text = "SCADENZE !!!"
            Me.TabControl1.SelectedIndex = 7
        Catch ex As Exception
        End Try

    End Sub


    Private Sub EsportazioneCentroPagheToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EsportazioneCentroPagheToolStripMenuItem.Click
        ' Form28's first text box is set before the form is shown, so it opens in CentroPaghe
        ' mode.
        Form28.TextBox1.Text = "CentroPaghe"
        Form28.Show()

    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the components
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
