' Loads one company's data into Form1's grids and combos from a SQLite database. The company
' selection handler maps the chosen name to its code, stores it in pivaSel, and fills the Inail
' and Qualifica combos. It then shows or fills ComboBox10 according to Opzione and refreshes
' incongruities, totals and deadlines, in that order. aggiornatotali reads Totali for that company
' and a year key built from the year and month combos; on any failure it creates the tables
' instead. controllaPassword2 checks the key stored in sb.txt and, when no check passes, shows the
' trial age and eventually the registration dialog.
Imports System.Data.SqlClient
Imports System.IO
Imports DataGridViewExtension
Imports DGVEExcelExporting
Imports DGVEPdfExporting
Imports DGVEHtmlExporting
Imports System.Data.SQLite
Imports System.Drawing.Printing
Imports System.Math

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Public Sub aggiornatotali()

        Try

            ' With no company chosen nothing is queried, so the grid keeps whatever it showed
            ' before.
            If ComboBox1.Text <> "" Then
                Dim dsTab As DataSet
                Dim anno As Short
                Dim CodAzienda As String = ""
                Dim stringasql5 As String
                Dim dbPercorso5 As String
                Dim myConn5 As SQLiteConnection
                Dim dbDataAdapter5 As SQLiteDataAdapter
                Dim dbCommand5 As SQLiteCommand
                Dim annosel As String
                ' An empty year combo falls back to the current calendar year.
                If ComboBox2.Text <> "" Then
                    annosel = ComboBox2.Text
                Else
                    annosel = Today.Year
                End If

                ' Linear scan from display name (column 1) to code (column 0). If names repeat,
                ' the last match wins. With no match CodAzienda stays empty, so the query returns
                ' no rows.
                For i As Short = 0 To dsAziende.Tables(0).Rows.Count - 1
                    If dsAziende.Tables(0).Rows(i).Item(1).ToString = ComboBox1.Text Then
                        CodAzienda = dsAziende.Tables(0).Rows(i).Item(0).ToString
                    End If
                Next

                ' When the accounting year does not start in January, Anno is stored as two years
                ' joined. With MeseIniziale "09" and year 2024, month "03" gives 9 > 3 and key
                ' "20232024", while month "10" gives "20242025". An empty ComboBox3 makes CInt
                ' throw, which lands in the Catch below.
                If MeseIniziale <> "01" Then
                    If CInt(MeseIniziale) > CInt(ComboBox3.Text) Then
                        anno = CInt(annosel) - 1
                        annosel = anno & annosel
                    Else
                        anno = CInt(annosel) + 1
                        annosel = annosel & anno
                    End If

                End If

                stringasql5 = "SELECT * FROM Totali WHERE CodiceAzienda = @CodiceAzienda AND Anno = @Anno ORDER By CognomeNome"
                ' CheckBox3 limits the rows to employees of pivaSel whose Dimissione is after
                ' today.
                If CheckBox3.Checked Then
                    Dim day = Today.Date
                    Dim dtAttivi As String = "SELECT * FROM Dipendenti WHERE Azienda = '" & Replace(pivaSel, "'", "''") & "' AND Dimissione > date('" & Form86.convertidata(day) & "') Order by Cognome"
                    Dim dtSelAziende As New DataSet
                    dtSelAziende = GestioneDB.Seleziona(dtAttivi, PercorsoDatabase, "")
                    Dim aa As Integer
                    Dim selezionautenti5 As String = ""
                    ' For active codes 5 and 7 the filter becomes " And (coddip = 5 or coddip =
                    ' 7)". The last code gets no trailing " or ", which keeps the SQL valid.
                    selezionautenti5 = " And ("
                    For aa = 0 To dtSelAziende.Tables(0).Rows.Count - 1
                        If aa = dtSelAziende.Tables(0).Rows.Count - 1 Then
                            ' The codes are spliced into the SQL unquoted, straight from the first
                            ' column of Dipendenti.
                            selezionautenti5 = selezionautenti5 & "coddip = " & dtSelAziende.Tables(0).Rows(aa).Item(0).ToString
                        Else
                            selezionautenti5 = selezionautenti5 & "coddip = " & dtSelAziende.Tables(0).Rows(aa).Item(0).ToString & " or "
                        End If
                    Next
                    ' With no active employees the filter is " And (0)", which is false for every
                    ' row, so the grid is empty instead of the SQL being malformed.
                    If dtSelAziende.Tables(0).Rows.Count = 0 Then
                        selezionautenti5 = selezionautenti5 & "0"
                    End If
                    selezionautenti5 = selezionautenti5 & ")"
                    stringasql5 = "SELECT * FROM Totali WHERE CodiceAzienda = @CodiceAzienda AND Anno = @Anno" & selezionautenti5 & " ORDER By CognomeNome"
                End If

                dbPercorso5 = PercorsoDatabase
                myConn5 = New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & dbPercorso5)
                dbDataAdapter5 = New SQLiteDataAdapter(stringasql5, myConn5)
                ' Company code and year key are bound as parameters; only the active-employee
                ' filter is built as text.
                dbDataAdapter5.SelectCommand.Parameters.AddWithValue("@CodiceAzienda", CodAzienda)
                dbDataAdapter5.SelectCommand.Parameters.AddWithValue("@Anno", annosel)
                dbCommand5 = New SQLiteCommand(stringasql5, myConn5)
                dsTab = New DataSet()
                ' Fill opens the closed connection itself and closes it again when done.
                dbDataAdapter5.Fill(dsTab, "Inail")

                DataGridView5.DataSource = dsTab.Tables(0)
                ' dtFil5 points at the same DataTable the grid is bound to, so a change to either
                ' one shows in both.
                dtFil5 = dsTab.Tables(0)
                DataGridView5.AutoResizeColumns()


                ' Per the Totali schema, cells 6 to 8 are Totale, TotDisponibile and TotResiduo.
                ' Values with a decimal comma go through convertiInMinuti; a plain "0" is kept as
                ' is. A cell whose Value is Nothing throws and falls into the Catch.
                If VediMinuti = True Then
                    For a As Short = 0 To DataGridView5.Rows.Count - 1
                        For z As Short = 6 To 8
                            If DataGridView5.Rows(a).Cells(z).Value.ToString.IndexOf(",") <> -1 Then
                                DataGridView5.Rows(a).Cells(z).Value = convertiInMinuti(DataGridView5.Rows(a).Cells(z).Value)
                            ElseIf DataGridView5.Rows(a).Cells(z).Value.ToString = "0" Then
                                DataGridView5.Rows(a).Cells(z).Value = "0"
                            End If
                        Next
                    Next
                End If


            End If
        Catch ex As Exception
            ' Any failure while loading is treated as a missing schema. The statements run in
            ' order on one connection. Tables that already exist are skipped, and a failed column
            ' addition does not stop the later statements.
            Dim stringasql As String = "CREATE TABLE IF NOT EXISTS [Totali] ([ID] INTEGER PRIMARY KEY AUTOINCREMENT NOT NULL, CodiceAzienda TEXT NULL, CodDip TEXT  NULL, CognomeNome TEXT NULL, Anno TEXT  NULL, Descrizione TEXT NULL, Totale TEXT NULL, TotDisponibile TEXT  NULL, TotResiduo TEXT  NULL)"
            Dim dbPercorso As String
            Dim myConn As SQLiteConnection
            Dim dbCommand As SQLiteCommand
            Dim iNoOfRowsAffected As Integer
            dbPercorso = PercorsoDatabase
            myConn = New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & dbPercorso)
            Try
                myConn.Open()
                dbCommand = New SQLiteCommand(stringasql, myConn)
                iNoOfRowsAffected = dbCommand.ExecuteNonQuery()
                stringasql = "ALTER TABLE [Assenze] ADD COLUMN [TotDisponibile] TEXT NULL"
                dbCommand = New SQLiteCommand(stringasql, myConn)
                Try
                    iNoOfRowsAffected = dbCommand.ExecuteNonQuery()
                Catch ex2 As Exception
                End Try
                stringasql = "CREATE TABLE IF NOT EXISTS [TotDisponibili] ([ID] INTEGER PRIMARY KEY AUTOINCREMENT NOT NULL, CodiceAzienda TEXT NULL, CodDip TEXT  NULL, Anno TEXT  NULL, Descrizione TEXT NULL, TotDisponibile TEXT  NULL)"
                dbCommand = New SQLiteCommand(stringasql, myConn)
                iNoOfRowsAffected = dbCommand.ExecuteNonQuery()
            Finally
                ' Finally closes the connection even when a CREATE fails. That exception then
                ' leaves this method, because the outer Catch has already been entered.
                myConn.Close()
                myConn.Dispose()
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Reads only the first line of sb.txt in the startup folder. A missing file throws out of this
    ''' method to the caller.
    ''' </summary>
    Sub controllaPassword2()
        Dim installDir As String = Application.StartupPath & ""
        Dim newstegg As New StreamReader(installDir & "\sb.txt")
        Dim chih As String = newstegg.ReadLine
        newstegg.Close()
        If chih <> keyword Then
            ' The key is accepted in three ways: it equals keyword, it matches a fixed code before
            ' a fixed cutoff day, or Module1.controllaPassword returns True. Accepted keys fall
            ' through with no action.
            If chih = "059387294505" And Today < "23/04/2015" Then
            ElseIf Module1.controllaPassword(chih) = True Then
            Else
                ' The trial age is the number of whole days since the install folder was created;
                ' the label shows it, for example 12.
                Dim dateCreationDir As Date = My.Computer.FileSystem.GetDirectoryInfo(installDir).CreationTime.Date
                Dim timeDiff As TimeSpan = Now.Date.Subtract(dateCreationDir)
                Label7.Text = "il presente software è concesso in prova da " & timeDiff.TotalDays.ToString & " giorni"
                Label7.Visible = True
                ' After more than 10 days the registration form opens modally. It shows the day
                ' count and a code from Module1.creaCodice, built from the creation time of the C:
                ' root.
                If timeDiff.TotalDays > 10 Then

                    Dim prov As Date = My.Computer.FileSystem.GetDirectoryInfo(installDir).CreationTime
                    Dim caaa As Object = prov.ToString
                    Registr.TextBox1.Text = timeDiff.TotalDays.ToString
                    caaa = My.Computer.FileSystem.GetDirectoryInfo("C:\").CreationTime.ToString
                    Registr.TextBox2.Text = Module1.creaCodice(CStr(caaa))
                    Registr.ShowDialog()
                End If
            End If
        End If

    End Sub
    Private Sub QuToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Form5.Show()
    End Sub

    Private Sub OrariDiLavoroToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Form6.Show()
    End Sub

    Private Sub PosizioniInailToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Form7.Show()

    End Sub
    ''' <summary>
    ''' Handles a company change by reloading everything that depends on the company code.
    ''' </summary>
    Friend Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        If ComboBox1.Text <> "" Then

            Dim codSel As String = ""
            For i As Short = 0 To dsAziende.Tables(0).Rows.Count - 1
                If dsAziende.Tables(0).Rows(i).Item(1).ToString = ComboBox1.Text Then
                    codSel = dsAziende.Tables(0).Rows(i).Item(0).ToString
                End If
            Next
            ' pivaSel must be set before the loaders below run, because aggiornatotali and
            ' caricacomboaziendedrabetecmessina filter on it.
            pivaSel = codSel

            Dim stringasql As String
            Dim dbPercorso As String
            Dim myConn As SQLiteConnection
            Dim dbDataAdapter As SQLiteDataAdapter
            Dim dbCommand As SQLiteCommand
            ' Inail rows for the company supply ComboBox5 with their first column. The combo is
            ' cleared first, so switching companies does not pile up old entries.
            stringasql = "SELECT * FROM Inail WHERE CodiceAzienda = @CodiceAzienda"
            dbPercorso = PercorsoDatabase
            myConn = New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & dbPercorso)
            dbDataAdapter = New SQLiteDataAdapter(stringasql, myConn)
            dbDataAdapter.SelectCommand.Parameters.AddWithValue("@CodiceAzienda", codSel)
            dbCommand = New SQLiteCommand(stringasql, myConn)
            Dim dsTab As New DataSet
            dbDataAdapter.Fill(dsTab, "Inail")
            ComboBox5.Items.Clear()
            If dsTab.Tables(0).Rows.Count = 0 Then
            Else
                For i As Integer = 0 To dsTab.Tables(0).Rows.Count - 1
                    ComboBox5.Items.Add(dsTab.Tables(0).Rows(i).Item(0))
                Next
            End If
            stringasql = "SELECT * FROM Qualifica"
            Dim dbDataAdapter6 As SQLiteDataAdapter
            Dim dbCommand6 As SQLiteCommand
            dbDataAdapter6 = New SQLiteDataAdapter(stringasql, myConn)
            dbCommand6 = New SQLiteCommand(stringasql, myConn)
            Dim dsTab6 As New DataSet
            dbDataAdapter6.Fill(dsTab6, "Qualifica")
            If dsTab6.Tables(0).Rows.Count = 0 Then
            Else
                ' A row with id 19999 and an empty description is appended. After sorting on
                ' Descrizione it comes first, giving ComboBox4 a blank choice. An empty Qualifica
                ' table leaves ComboBox4 bound to its previous source.
                dsTab6.Tables(0).Rows.Add()
                dsTab6.Tables(0).Rows(dsTab6.Tables(0).Rows.Count - 1).Item(0) = 19999
                dsTab6.Tables(0).Rows(dsTab6.Tables(0).Rows.Count - 1).Item(1) = ""
                Dim myDv As DataView = dsTab6.Tables(0).DefaultView
                myDv.Sort = "Descrizione"
                ComboBox4.DataSource = myDv
            End If
            ' Opzione picks which loader fills ComboBox10. Any other option hides and empties
            ' ComboBox10 along with its label and button.
            If Opzione = "welleromessina" And ComboBox1.Text = "Altre Aziende" Then
                Label27.Visible = True
                ComboBox10.Visible = True
                Button15.Visible = True
                caricacomboaziendedrabetecmessina()
            ElseIf Opzione = "skill" Or Opzione = "valtato" Then
                Label27.Visible = True
                ComboBox10.Visible = True
                Button15.Visible = True
                caricasedicombowill()
            Else
                Label27.Visible = False
                ComboBox10.Items.Clear()
                ComboBox10.Visible = False
                Button15.Visible = False
            End If
            ' These three refreshes run only after pivaSel and the combos above are updated.
            aggiornaIncongrui()
            aggiornatotali()
            mostrascadenze()
        End If
    End Sub

    Public Sub caricasedicombowill()
        Try
            ComboBox10.Items.Clear()
            ComboBox10.Items.Add("Tutti")
            ' The first day of the chosen month is parsed with the current culture. Location.Data
            ' is dd/MM/yyyy text, so the month is matched on its "/MM/yyyy" end.
            Dim dataA As Date = ComboBox2.Text & "/" & ComboBox3.Text & "/01"
            ' For year 2024 and month 03 the pattern is LIKE '%/03/2024'. MM/yyyy is formatted
            ' with the invariant culture, so the separator is always "/". A date that fails to
            ' parse lands in the Catch and leaves only "Tutti" in the list.
            Dim salst As String = "Select distinct descrizione from location where data like '%/" & dataA.ToString("MM/yyyy", Globalization.CultureInfo.InvariantCulture) & "' order by descrizione asc"
            Dim SelSedi As New DataSet
            SelSedi = GestioneDB.Seleziona(salst, PercorsoDatabase, "")
            Dim i As Integer
            For i = 0 To SelSedi.Tables(0).Rows.Count - 1
                ComboBox10.Items.Add(SelSedi.Tables(0).Rows(i).Item(0).ToString)
            Next
        Catch ex As Exception
        End Try


    End Sub


    ''' <summary>
    ''' Fills ComboBox10 from Dipendenti rows of pivaSel that have a non-empty email. Exceptions are
    ''' not caught here, so a bad date reaches the caller.
    ''' </summary>
    Public Sub caricacomboaziendedrabetecmessina()
        'caricamentoaziende
        ComboBox10.Items.Clear()
        ComboBox10.Items.Add("Tutte")
        Dim selezionaazienda5 As String = "SELECT * FROM Dipendenti WHERE Azienda = '" & Replace(pivaSel, "'", "''") & "' and email <> '' order by email, Dimissione DESC"
        Dim dtSelAziende5 As DataSet
        dtSelAziende5 = GestioneDB.Seleziona(selezionaazienda5, PercorsoDatabase, "")
        Dim ds As Integer
        Dim controllore As String = ""
        ' Rows are ordered by email, then latest Dimissione first. Column 12 is added only when it
        ' differs from the previous row's value, so each run of equal values is judged by its
        ' first row.
        For ds = 0 To dtSelAziende5.Tables(0).Rows.Count - 1
            If dtSelAziende5.Tables(0).Rows(ds).Item(12).ToString <> controllore Then
                controllore = dtSelAziende5.Tables(0).Rows(ds).Item(12).ToString
                ' That first row is skipped when its column 7 date is earlier than the day built
                ' from ComboBox6, ComboBox3 and ComboBox2 as day/month/year. With day 15, month 03
                ' and year 2024, a row dated before 15/03/2024 is left out.
                If CDate(dtSelAziende5.Tables(0).Rows(ds).Item(7)) < CDate(ComboBox6.Text & "/" & ComboBox3.Text & "/" & ComboBox2.Text) Then
                Else
                    ComboBox10.Items.Add(dtSelAziende5.Tables(0).Rows(ds).Item(12).ToString)
                End If
            End If
        Next
        'fineCaricamento
    End Sub

End Class
