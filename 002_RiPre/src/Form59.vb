''' <summary>
''' Lists a month's timecard absences for the company selected in the main window, filtered by the
''' absence types in TextBox1. On load the year and month are copied from the main window's combo
''' boxes. Button1 opens Form60 to pick the types, and Button2 runs aggiorna. aggiorna turns each
''' type into its own named parameter and queries both absence slots of every timecard row, then
''' binds the result to the grid.
''' </summary>
Public Class Form59

    Private Sub Form59_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ComboBox2.Text = Form1.ComboBox2.Text
        ComboBox3.Text = Form1.ComboBox3.Text
    End Sub

    ''' <summary>
    ''' Form60 lists the absence types and writes the chosen ones into TextBox1.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Form60.Show()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        aggiorna()
    End Sub

    ''' <summary>
    ''' The month's timecard absences of the selected company whose cause (Assenza1 or Assenza2)
    ''' is one of the comma-separated types in TextBox1: one row per employee, day and absence.
    ''' </summary>
    Sub aggiorna()
        Try
            ' tipi holds name/value pairs in the flat order SelezionaParametri takes them: "@t0",
            ' first type, "@t1", second type, and so on.
            Dim tipi As New List(Of Object)
            Dim segnaposti As New List(Of String)
            ' Empty pieces from leading, trailing or doubled commas are skipped, so "FE,,MA,"
            ' gives only two placeholders.
            For Each tipo As String In TextBox1.Text.Split(","c)
                If tipo <> "" Then
                    ' The name is numbered by the count before adding, so the placeholders run
                    ' @t0, @t1, ... with no gaps.
                    segnaposti.Add("@t" & segnaposti.Count)
                    tipi.Add(segnaposti(segnaposti.Count - 1))
                    tipi.Add(tipo)
                End If
            Next
            If segnaposti.Count = 0 Then
                MsgBox("Scegliere le assenze")
                Exit Sub
            End If
            ' The same list, for example "@t0, @t1", goes into both IN clauses, so each type is
            ' bound once and serves both SELECTs.
            Dim elenco As String = String.Join(", ", segnaposti)
            ' CInt throws on a non-numeric year or month, and the catch shows the message.
            Dim parametri As New List(Of Object) From {"@anno", CInt(ComboBox2.Text), "@mese", CInt(ComboBox3.Text), "@azienda", Form1.pivaSel}
            parametri.AddRange(tipi)
            Dim comune As String = "FROM [Cartellino] INNER JOIN [Dipendenti] ON Cartellino.CodDip = Dipendenti.ID " _
                & "WHERE Cartellino.Anno = @anno AND Cartellino.Mese = @mese AND Dipendenti.Azienda = @azienda AND "
            ' UNION ALL lists a day twice when both Assenza1 and Assenza2 match, one row per
            ' absence. The final ORDER BY applies to the whole union.
            Dim ds As DataSet = Form1.SelezionaParametri("SELECT Dipendenti.Cognome || ' ' || Dipendenti.Nome AS Nominativo, Cartellino.Giorno, Cartellino.Assenza1 AS Assenza, Cartellino.OreAss1 AS Ore " _
                & comune & "Cartellino.Assenza1 IN (" & elenco & ") UNION ALL " _
                & "SELECT Dipendenti.Cognome || ' ' || Dipendenti.Nome, Cartellino.Giorno, Cartellino.Assenza2, Cartellino.OreAss2 " _
                & comune & "Cartellino.Assenza2 IN (" & elenco & ") ORDER BY Nominativo, Giorno", parametri.ToArray())
            DataGridView1.DataSource = ds.Tables(0)
            DataGridView1.AutoResizeColumns()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
