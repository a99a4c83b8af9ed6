''' <summary>
''' Keeps per-employee cost figures in CostiDipendente, keyed by the "Cognome Nome" text rather than
''' by an employee ID. On load, the combo box gets the names of the selected company's employees,
''' and the grid shows every stored row. Picking a name loads its four figures. Button1 stores them
''' by deleting and then reinserting the name's row, and Button2 deletes that row. Form68 matches
''' the same name text against Dipendenti when it computes costs.
''' </summary>
Public Class Form67

    Private Sub Form67_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The name is built the same way Form68's join builds it, so a stored Nominativo
            ' matches only with that single space.
            Dim ds As DataSet = Form1.SelezionaParametri("SELECT Cognome || ' ' || Nome FROM [Dipendenti] WHERE Azienda = @azienda ORDER BY Cognome, Nome", "@azienda", Form1.pivaSel)
            For Each r As DataRow In ds.Tables(0).Rows
                ComboBox1.Items.Add(r(0).ToString)
            Next
        Catch ex As Exception
        End Try
        ' aggiorna still runs when the name query fails, because that error was swallowed above.
        aggiorna()
    End Sub

    ''' <summary>
    ''' Every CostiDipendente row, one per employee name (Cognome Nome).
    ''' </summary>
    Sub aggiorna()
        Try
            ' There is no company filter here, so rows for every company's employees appear.
            Dim ds As DataSet = Form1.SelezionaParametri("SELECT * FROM [CostiDipendente] ORDER BY Nominativo")
            DataGridView1.DataSource = ds.Tables(0)
            DataGridView1.AutoResizeColumns()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Choosing an employee shows the costs already stored for the name.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim ds As DataSet = Form1.SelezionaParametri("SELECT CostoLordoDipendente, CostoVarioDipendente, OreContrattualiDipendente, MoltiplicatoreStraordinari " _
            & "FROM [CostiDipendente] WHERE Nominativo = @nominativo", "@nominativo", ComboBox1.Text)
        ' A name with no stored row clears the four boxes, ready for new figures.
        If ds.Tables(0).Rows.Count = 0 Then
            TextBox1.Text = ""
            TextBox2.Text = ""
            TextBox3.Text = ""
            TextBox4.Text = ""
        Else
            TextBox1.Text = ds.Tables(0).Rows(0)(0).ToString
            TextBox2.Text = ds.Tables(0).Rows(0)(1).ToString
            TextBox3.Text = ds.Tables(0).Rows(0)(2).ToString
            TextBox4.Text = ds.Tables(0).Rows(0)(3).ToString
        End If
    End Sub

    ''' <summary>
    ''' Stores the four figures for the chosen name, replacing its row if there is one.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' IsNumeric is False for an empty box, so all four boxes must hold numbers before anything
        ' is written.
        If ComboBox1.Text = "" Or Not IsNumeric(TextBox1.Text) Or Not IsNumeric(TextBox2.Text) Or Not IsNumeric(TextBox3.Text) Or Not IsNumeric(TextBox4.Text) Then
            MsgBox("Scegliere il dipendente e inserire quattro valori numerici")
            Exit Sub
        End If
        ' Deleting first keeps at most one row per name, whether or not a row already existed.
        Form1.AggiornaParametri("DELETE FROM [CostiDipendente] WHERE Nominativo = @nominativo", "@nominativo", ComboBox1.Text)
        Form1.AggiornaParametri("INSERT INTO [CostiDipendente] (Nominativo, CostoLordoDipendente, CostoVarioDipendente, OreContrattualiDipendente, MoltiplicatoreStraordinari) " _
            & "VALUES (@nominativo, @lordo, @vario, @ore, @molt)", "@nominativo", ComboBox1.Text, "@lordo", CDbl(TextBox1.Text), _
            "@vario", CDbl(TextBox2.Text), "@ore", CDbl(TextBox3.Text), "@molt", CDbl(TextBox4.Text))
        aggiorna()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' This deletes by the combo box text, with no confirmation.
        Form1.AggiornaParametri("DELETE FROM [CostiDipendente] WHERE Nominativo = @nominativo", "@nominativo", ComboBox1.Text)
        aggiorna()
    End Sub

End Class
