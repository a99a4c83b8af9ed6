''' <summary>
''' Records the hours that employees of the company selected in the main window (Form1.pivaSel)
''' spent on job orders, one Commesse row per entry. Loading fills the employee list, the job-order
''' suggestions, the year, the month and the date, then clears the editors and lists the month's
''' rows. A grid click copies a row into the editors, with its ID in TextBox1. Button3 inserts when
''' TextBox1 is empty and otherwise updates that ID; Button2 deletes it. Each successful change
''' clears the editors and reloads the grid. A change of year or month reloads only the grid; the
''' date picker keeps its own date.
''' </summary>
Public Class Form50

    Private Sub Form50_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The selected company's employees; the value of an item is the employee's ID (CodDip).
        Try
            ' Set before DataSource, so the bound list shows the name and yields the ID from its
            ' first binding.
            ComboBox1.DisplayMember = "Nominativo"
            ComboBox1.ValueMember = "ID"
            ComboBox1.DataSource = Form1.SelezionaParametri("SELECT ID, Cognome || ' ' || Nome AS Nominativo FROM [Dipendenti] WHERE Azienda = @azienda ORDER BY Cognome, Nome", _
                                                            "@azienda", Form1.pivaSel).Tables(0)
        Catch ex As Exception
        End Try
        ' The job orders of Commesseorari (created and downloaded under valnevia) are offered as
        ' descriptions; without that table the description is typed.
        If GestioneDB.controlla("SELECT Descrizione FROM [Commesseorari]", Form1.PercorsoDatabase) Then
            ' These are only suggestions: Button3 saves whatever text ComboBox4 holds.
            For Each riga As DataRow In GestioneDB.Seleziona("SELECT Descrizione FROM [Commesseorari] ORDER BY Descrizione", Form1.PercorsoDatabase, "").Tables(0).Rows
                ComboBox4.Items.Add(riga(0).ToString)
            Next
        End If
        ComboBox2.Text = Form1.ComboBox2.Text
        ComboBox3.Text = Form1.ComboBox3.Text
        ' New rows start on the first day of the month shown.
        Try
            ' If CInt cannot read the year or month, the picker stays on its current date.
            DateTimePicker1.Value = New Date(CInt(ComboBox2.Text), CInt(ComboBox3.Text), 1)
        Catch ex As Exception
        End Try
        pulisci()
        aggiorna()
    End Sub

    ''' <summary>
    ''' The month's Commesse rows (hours of an employee on a job order in a day) of the selected
    ''' company's employees.
    ''' </summary>
    Sub aggiorna()
        Try
            ' Employees are matched through Dipendenti.Azienda, so rows of other companies'
            ' employees are left out even in the same month.
            Dim ds As DataSet = Form1.SelezionaParametri("SELECT ID, CodDip, CognomeNome, Anno, Mese, Giorno, Descrizione, inizio, fine, TotaleOre FROM [Commesse] " _
                & "WHERE Anno = @anno AND Mese = @mese AND CodDip IN (SELECT ID FROM [Dipendenti] WHERE Azienda = @azienda) ORDER BY CognomeNome, Giorno, inizio", _
                "@anno", CInt(ComboBox2.Text), "@mese", CInt(ComboBox3.Text), "@azienda", Form1.pivaSel)
            DataGridView1.DataSource = ds.Tables(0)
            DataGridView1.AutoResizeColumns()
        Catch ex As Exception
        End Try
    End Sub

    Sub pulisci()
        ' An empty TextBox1 means the next save inserts a new row.
        TextBox1.Text = ""
        ' A bound list keeps its first item on the first -1; the second clears it.
        ComboBox1.SelectedIndex = -1
        ComboBox1.SelectedIndex = -1
        ComboBox4.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        aggiorna()
    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        aggiorna()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        pulisci()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If TextBox1.Text = "" Then
            MsgBox("E' necessario selezionare una riga prima di effettuare una cancellazione")
            Exit Sub
        End If
        If MsgBox("Confermi la cancellazione?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Try
                ' TextBox1 holds an ID only after it is filled from the grid, which the check
                ' above requires.
                Form1.AggiornaParametri("DELETE FROM [Commesse] WHERE ID = @id", "@id", CInt(TextBox1.Text))
                pulisci()
                aggiorna()
            Catch ex As Exception
                MsgBox("errore " & ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Saves the row (a new one when no row is selected). Without a total the hours between start
    ''' and end are taken: 08:00-12:30 gives 4,5.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' The employee, the description, and either a total or both start and end are needed; for
        ' example, a total of 3 with no times passes.
        If ComboBox1.SelectedIndex = -1 Or ComboBox4.Text = "" Or (TextBox4.Text = "" And (TextBox2.Text = "" Or TextBox3.Text = "")) Then
            MsgBox("Compilare dipendente, commessa e totale ore (o inizio e fine)")
            Exit Sub
        End If
        Try
            Dim totale As Double
            If TextBox4.Text = "" Then
                ' TimeOfDay drops the date part; an end earlier than the start gives a negative
                ' total, e.g. 22:00 to 06:00 gives -16.
                totale = Math.Round((CDate(TextBox3.Text).TimeOfDay - CDate(TextBox2.Text).TimeOfDay).TotalHours, 2)
            Else
                ' CDbl reads a typed total with the current culture's decimal separator.
                totale = CDbl(TextBox4.Text)
            End If
            Dim giorno As Date = DateTimePicker1.Value.Date
            ' The name/value pairs are in order; inizio and fine are stored as the typed text,
            ' with no time() conversion.
            Dim parametri As New List(Of Object) From {"@coddip", CInt(ComboBox1.SelectedValue), "@nome", ComboBox1.Text, "@anno", giorno.Year, "@mese", giorno.Month, _
                "@giorno", giorno.Day, "@descrizione", ComboBox4.Text, "@inizio", TextBox2.Text, "@fine", TextBox3.Text, "@totale", totale}
            If TextBox1.Text = "" Then
                Form1.AggiornaParametri("INSERT INTO [Commesse] (CodDip, CognomeNome, Anno, Mese, Giorno, Descrizione, inizio, fine, TotaleOre) " _
                                        & "VALUES (@coddip, @nome, @anno, @mese, @giorno, @descrizione, @inizio, @fine, @totale)", parametri.ToArray())
            Else
                ' @id is appended only for the UPDATE, the only statement that names it.
                parametri.AddRange({"@id", CInt(TextBox1.Text)})
                Form1.AggiornaParametri("UPDATE [Commesse] SET CodDip = @coddip, CognomeNome = @nome, Anno = @anno, Mese = @mese, Giorno = @giorno, Descrizione = @descrizione, " _
                                        & "inizio = @inizio, fine = @fine, TotaleOre = @totale WHERE ID = @id", parametri.ToArray())
            End If
            pulisci()
            aggiorna()
        Catch ex As Exception
            MsgBox("errore " & ex.Message)
        End Try
    End Sub

    Private Sub DataGridView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.Click
        If DataGridView1.SelectedRows.Count = 0 Then Exit Sub
        Dim celle As DataGridViewCellCollection = DataGridView1.SelectedRows(0).Cells
        ' Cells are read by column name, so they do not depend on the SELECT's column order.
        TextBox1.Text = celle("ID").Value.ToString
        ComboBox1.SelectedValue = celle("CodDip").Value
        ' The date is rebuilt from the three stored columns, so saving again keeps the same day.
        DateTimePicker1.Value = New Date(CInt(celle("Anno").Value), CInt(celle("Mese").Value), CInt(celle("Giorno").Value))
        ComboBox4.Text = celle("Descrizione").Value.ToString
        TextBox2.Text = celle("inizio").Value.ToString
        TextBox3.Text = celle("fine").Value.ToString
        ' With a total filled in, Button3 saves that total instead of computing one from start and
        ' end.
        TextBox4.Text = celle("TotaleOre").Value.ToString
    End Sub

End Class
