''' <summary>
''' Loads the selected company's employees still in service and the absence types that have a
''' monthly total, then stores an employee's available total for a type in the year chosen on Form1.
''' Button2 multiplies two inputs and puts the product into TextBox1 and TextBox4. Button1 reads
''' TextBox1, subtracts the summed column 9 and adds the summed column 5 of matching Riepiloghi rows
''' up to the chosen month. It then inserts or updates that value in TotDisponibili. On closing, the
''' user may refresh Form1's annual totals.
''' </summary>
Public Class Form86

    Private Sub Form86_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            'CARICAMENTO DIPENDENTI
            Dim giorno As Date = Today.Date
            ' Only employees whose Dimissione is later than today are listed. Today is turned into
            ' padded year-month-day text by convertidata before being passed to date().
            Dim quer As String = "SELECT * FROM Dipendenti WHERE Azienda = '" & Form1.pivaSel.Replace("'", "''") & "' AND Dimissione > date('" & convertidata(giorno) & "') Order by Cognome"
            Dim ds As DataSet = New DataSet
            ds = GestioneDB.Seleziona(quer, Form1.PercorsoDatabase, "")
            ' The leading empty item lets the combo start with no employee chosen.
            ComboBox1.Items.Add("")
            For i = 0 To ds.Tables(0).Rows.Count - 1 Step +1
                ' The text is built as "col1 col2-col0". Button1 splits it on "-", using part 0 as
                ' the name and part 1 as the employee code.
                ComboBox1.Items.Add(ds.Tables(0).Rows(i).Item(1).ToString & " " & ds.Tables(0).Rows(i).Item(2).ToString & "-" & ds.Tables(0).Rows(i).Item(0).ToString)
            Next

            'CARICAMENTO TIPOLOGIE PRESENZE

            Dim quer2 As String = "SELECT * FROM assenze WHERE Totmese <> '' order by descrizione asc"
            Dim ds2 As DataSet = New DataSet
            ds2 = GestioneDB.Seleziona(quer2, Form1.PercorsoDatabase, "")
            ComboBox3.Items.Add("")
            For i2 = 0 To ds2.Tables(0).Rows.Count - 1 Step +1
                ' Only column 1 is shown. Button1 matches this text against both tipototale and
                ' Descrizione.
                ComboBox3.Items.Add(ds2.Tables(0).Rows(i2).Item(1).ToString)
            Next
        Catch ex As Exception
            MsgBox("Errore: " & vbCrLf & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Month and day are zero-padded, so month 3 and day 5 become "03" and "05", giving
    ''' "yyyy-03-05".
    ''' </summary>
    Public Function convertidata(data As Date) As String
        Dim an As String = data.Year
        Dim me1 As String = data.Month
        Dim gi As String = data.Day

        If me1.Length = 1 Then me1 = "0" & me1
        If gi.Length = 1 Then gi = "0" & gi

        Dim data1 As String = an & "-" & me1 & "-" & gi
        Return data1
    End Function

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            'PRELIEVA RESIDUO DELL'ULTIMO MESE SELEZIONATO E LO AGGIUNGE AL NUOVO

            'verifica da quale mese deve estrarre maturazione
            Dim sm As String
            Dim dip() As String = ComboBox1.Text.ToString.Split("-")
            ' The query selects rows for the Form1 year and for every month up to and including
            ' the chosen one, compared as text. It also matches the name part of the employee item
            ' and the chosen type.
            sm = "Select * from Riepiloghi where (anno = '" & Form1.ComboBox2.Text.Replace("'", "''") & "' and mese <= '" & ComboBox2.Text.Replace("'", "''") & "') and cognomenome = '" & dip(0).Replace("'", "''") & "' and tipototale = '" & ComboBox3.Text.Replace("'", "''") & "' order by mese asc "

            Dim dsm As DataSet = New DataSet
            dsm = GestioneDB.Seleziona(sm, Form1.PercorsoDatabase, "")

            Dim tot As Double = 0
            Dim som As Double = 0
            For i = 0 To dsm.Tables(0).Rows.Count - 1 Step +1
                tot = tot + CDbl(dsm.Tables(0).Rows(i).Item(9).ToString)
                som = som + CDbl(dsm.Tables(0).Rows(i).Item(5).ToString)
            Next
            Dim nuovo As Double = 0
            ' Dots become commas before CDbl, so input is read with a comma decimal separator.
            ' Example: TextBox1 10, column 9 sum 4, column 5 sum 1 gives 10 - 4 + 1 = 7.
            nuovo = CDbl(TextBox1.Text.Replace(".", ",")) - tot + som

            Dim query2 As String
            query2 = "Select * from Totdisponibili where coddip = '" & dip(1).Replace("'", "''") & "' and Descrizione = '" & ComboBox3.Text.Replace("'", "''") & "' and anno = '" & Form1.ComboBox2.Text.Replace("'", "''") & "'"
            Dim ds2 As DataSet = New DataSet
            ds2 = GestioneDB.Seleziona(query2, Form1.PercorsoDatabase, "")

            ' With no row for this code, type and year, a new row is inserted. Otherwise every
            ' matching row is set to the new value.
            If ds2.Tables(0).Rows.Count = 0 Then
                Dim query3 As String = "Insert into TotDisponibili (totdisponibile, coddip, descrizione, anno, codiceazienda) values ('" & nuovo & "','" & dip(1).Replace("'", "''") & "', '" & ComboBox3.Text.Replace("'", "''") & "', '" & Form1.ComboBox2.Text.Replace("'", "''") & "', '" & Form1.pivaSel.Replace("'", "''") & "')"
                GestioneDB.Aggiorna(query3, Form1.PercorsoDatabase, "")
            Else
                Dim query3 As String = "Update TotDisponibili set totdisponibile = '" & nuovo & "' where coddip = '" & dip(1).Replace("'", "''") & "' and Descrizione = '" & ComboBox3.Text.Replace("'", "''") & "' and anno = '" & Form1.ComboBox2.Text.Replace("'", "''") & "'"
                GestioneDB.Aggiorna(query3, Form1.PercorsoDatabase, "")
            End If
            MsgBox("Dato modificato")
        Catch ex As Exception
            MsgBox("Errore: " & vbCrLf & ex.ToString)
        End Try
    End Sub

    Private Sub Form86_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Answering Yes clicks Form1.Button6. Either answer lets the form close.
        If MsgBox("Aggiornare schermata Totali Annui?" & vbCrLf & "Se si seleziona no potra essere aggiornato manulmente tramite il pulsante aggiorna totali", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then Form1.Button6.PerformClick()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            ' For example, 8 and 1.5 give 12. Invalid input is ignored silently and leaves both
            ' boxes unchanged.
            Dim rislav As Double = CDbl(TextBox2.Text.Replace(".", ",")) * CDbl(TextBox3.Text.Replace(".", ","))
            TextBox4.Text = rislav.ToString.Replace(".", ",")
            TextBox1.Text = rislav.ToString.Replace(".", ",")
        Catch ex As Exception

        End Try
    End Sub
End Class
