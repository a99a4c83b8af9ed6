''' <summary>
''' For the company chosen on Form1, lists the employees whose Dimissione date falls after 1 July of
''' the start year picked on Form74. Button1 then shows that employee's riepiloghi hours of five
''' kinds across a July-to-June span, built from Form74's start and end years. Both paths first look
''' up the company row and use its first column as the azienda key. Any error is swallowed: the name
''' list stays empty after its clear, and the grid keeps its previous contents.
''' </summary>
Public Class Form75

    Private Sub Form75_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        caricanominativi()

    End Sub
    Sub caricanominativi()
        Try

            ComboBox1.Items.Clear()
            ' Rows(0) below throws when no company matches, which ends the load with an empty
            ' list.
            Dim sqlquery = "Select * from aziende where denominazione = '" & Letterale(Form1.ComboBox1.Text) & "'"
            Dim dtsdip As New DataSet
            dtsdip = GestioneDB.Seleziona(sqlquery, Form1.PercorsoDatabase, "")
            'ora cerco i dipendenti con tutte le loro informazioni, se non hanno una data di dimissioni oppure se ce l'hanno maggiore o uguale a questo mese.
            Dim DATA4 As Date = CDate("01/07/" & Form74.ComboBox1.Text)
            ' The date is built from "01/07/" plus the year, parsed by CDate under the current
            ' culture, and formatted by Form86.convertidata for the date() comparison. Only
            ' employees with a strictly later Dimissione are listed.
            Dim Sqldipendenti = "Select * from dipendenti where azienda = '" & Letterale(dtsdip.Tables(0).Rows(0).Item(0).ToString()) & "' AND Dimissione > date('" & Letterale(Form86.convertidata(DATA4)) & "') order by cognome asc"
            Dim DataSet As New DataSet
            DataSet = GestioneDB.Seleziona(Sqldipendenti, Form1.PercorsoDatabase, "")
            For f = 0 To DataSet.Tables(0).Rows.Count - 1
                ' Each entry joins the second and third columns with a space, with apostrophes
                ' already doubled, so Button1 can put ComboBox1.Text straight into a quoted SQL
                ' literal.
                ComboBox1.Items.Add(DataSet.Tables(0).Rows(f).Item(1).ToString.Replace("'", "''") & " " & DataSet.Tables(0).Rows(f).Item(2).ToString.Replace("'", "''"))
            Next

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Escapes a value for a single-quoted SQL literal by doubling apostrophes; Nothing becomes an
    ''' empty string.
    ''' </summary>
    Private Function Letterale(ByVal valore As String) As String
        If valore Is Nothing Then Return ""
        Return valore.Replace("'", "''")
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            Dim sqlquery = "Select * from aziende where denominazione = '" & Letterale(Form1.ComboBox1.Text) & "'"
            Dim DataSet As New DataSet
            DataSet = GestioneDB.Seleziona(sqlquery, Form1.PercorsoDatabase, "")
            'ora cerco i dipendenti con tutte le loro informazioni, se non hanno una data di dimissioni oppure se ce l'hanno maggiore o uguale a questo mese.
            Dim DATA4 As Date = CDate("01/07/" & Form74.ComboBox1.Text)
            Dim Sqldipendenti = "Select * from dipendenti where azienda = '" & Letterale(DataSet.Tables(0).Rows(0).Item(0).ToString()) & "' AND Dimissione > date('" & Letterale(Form86.convertidata(DATA4)) & "') order by cognome asc"
            Dim DataSet3 As New DataSet
            DataSet3 = GestioneDB.Seleziona(Sqldipendenti, Form1.PercorsoDatabase, "")
            ' CInt throws on non-numeric year text, which lands in the silent Catch and leaves the
            ' grid as it was.
            Dim annoInizio As String = CInt(Form74.ComboBox1.Text).ToString()
            Dim annoFine As String = CInt(Form74.ComboBox2.Text).ToString()
            Dim azienda As String = Letterale(DataSet.Tables(0).Rows(0).Item(0).ToString())
            Dim Sqlquery4 As String
            Sqlquery4 = ""
            ' Builds twelve OR-joined terms, one per month: July to December of annoInizio, then
            ' January to June of annoFine, e.g. 7/2023 through 12/2023, then 1/2024 through
            ' 6/2024.
            For x = 7 To 12


                Sqlquery4 &= "(mese = " & x & " and anno = " & annoInizio & " and CognomeNome = '" & ComboBox1.Text.ToString() & "' AND azienda = '" & azienda & "' and (tipototale = 'straordinarie' or " & _
                "tipototale = 'Assenza Ingiustificata' or tipototale = 'LEGGE 104' or tipototale = 'Permesso non retr.' or tipototale = 'Malattia') ) or "

            Next
            For x = 1 To 6
                ' June is the last term, so it leaves out the trailing " or " that would otherwise
                ' leave the WHERE clause dangling.
                If x = 6 Then
                    Sqlquery4 &= "(mese = " & x & " and anno = " & annoFine & " and CognomeNome = '" & ComboBox1.Text.ToString() & "' AND azienda = '" & azienda & "' and (tipototale = 'straordinarie' or " & _
                    "tipototale = 'Assenza Ingiustificata' or tipototale = 'LEGGE 104' or tipototale = 'Permesso non retr.' or tipototale = 'Malattia') )"
                Else
                    Sqlquery4 &= "(mese = " & x & " and anno = " & annoFine & " and CognomeNome = '" & ComboBox1.Text.ToString() & "' AND azienda = '" & azienda & "' and (tipototale = 'straordinarie' or " & _
                    "tipototale = 'Assenza Ingiustificata' or tipototale = 'LEGGE 104' or tipototale = 'Permesso non retr.' or tipototale = 'Malattia') ) or "
                End If

            Next
            Dim sqlquerydip As String
            ' Rows sort by tipototale, then month, then year, so within each type month 1 of
            ' annoFine comes before month 7 of annoInizio.
            sqlquerydip = "Select CognomeNome, anno, mese, tipototale, ore from riepiloghi where" & Sqlquery4 & " order by tipototale, mese, anno asc"
            Dim DataSet32 = GestioneDB.Seleziona(sqlquerydip, Form1.PercorsoDatabase, "")


            Dim dt As DataTable = DataSet32.Tables(0)
            ' Clearing the columns and the data source before rebinding lets the grid regenerate
            ' its columns from the new table.
            DataGridView1.Columns.Clear()
            DataGridView1.DataSource = Nothing
            DataGridView1.DataSource = dt

        Catch ex As Exception

        End Try
    End Sub
End Class
