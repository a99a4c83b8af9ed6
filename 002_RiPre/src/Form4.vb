''' <summary>
''' Maintains the Aziende table of companies (VAT number and name). The grid carries each row's
''' hidden rowid, and the field riga remembers which row is being edited. An empty riga makes Save
''' insert; a filled riga makes Save update that row and lets Delete remove it. After every
''' successful change, the fields are cleared, the grid is reloaded and the main window's company
''' list is refreshed. When the form is opened in selection mode, a double-click instead returns the
''' chosen VAT number to the settings.
''' </summary>
Public Class Form4

    ' rowid of the company shown in the fields (Aziende has no ID column); "" for a new company.
    Private riga As String = ""

    Private Sub Form4_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        caricaaziende()
    End Sub

    Sub caricaaziende()
        Try
            ' rowid is selected first so it lands in column 0. That column is hidden below but
            ' still read by the click handlers.
            Dim ds As DataSet = GestioneDB.Seleziona("SELECT rowid, PartitaIva, Denominazione FROM Aziende ORDER BY Denominazione", Form1.PercorsoDatabase, "")
            DataGridView1.DataSource = ds.Tables(0)
            DataGridView1.Columns(0).Visible = False
            DataGridView1.AutoResizeColumns()
        Catch ex As Exception

        End Try
    End Sub

    Sub pulisci()
        ' Emptying riga makes the next Save an insert rather than an update of the last picked
        ' row.
        riga = ""
        TextBox1.Text = ""
        TextBox2.Text = ""
    End Sub

    ''' <summary>
    ''' The main window's company list is read again and the company it showed is chosen again,
    ''' which reloads its lists as a choice by hand does.
    ''' </summary>
    Sub aggiornaprincipale()
        ' The current choice is kept before the list is read again, so the same company can be
        ' chosen once more afterwards.
        Dim scelta As String = Form1.ComboBox1.Text
        Form1.ElencoAziende()
        Form1.ComboBox1.Text = scelta
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        pulisci()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' riga stays empty until a grid row is clicked after the last clear.
        If riga = "" Then
            MsgBox("E' necessario selezionare una riga prima di effettuare una cancellazione")
            Exit Sub
        End If
        If MsgBox("Confermi la cancellazione?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Try
                Form1.AggiornaParametri("DELETE FROM Aziende WHERE rowid = @riga", "@riga", riga)
                pulisci()
                caricaaziende()
                aggiornaprincipale()
            Catch ex As Exception
                MsgBox("errore " & ex.Message)
            End Try
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If TextBox1.Text = "" Or TextBox2.Text = "" Then
            MsgBox("Compilare tutti i campi")
            Exit Sub
        End If
        Try
            ' For example, clicking a row with rowid 3 sets riga to "3", and Save then runs the
            ' UPDATE with WHERE rowid = 3. Without a click, a new company is inserted.
            If riga = "" Then
                Form1.AggiornaParametri("INSERT INTO Aziende (PartitaIva, Denominazione) VALUES (@piva, @nome)", "@piva", TextBox1.Text, "@nome", TextBox2.Text)
            Else
                Form1.AggiornaParametri("UPDATE Aziende SET PartitaIva = @piva, Denominazione = @nome WHERE rowid = @riga", "@piva", TextBox1.Text, "@nome", TextBox2.Text, "@riga", riga)
            End If
            ' Clearing after the save keeps the next Save from overwriting the same row.
            pulisci()
            caricaaziende()
            aggiornaprincipale()
        Catch ex As Exception
            MsgBox("errore " & ex.Message)
        End Try
    End Sub

    Private Sub DataGridView1_Click(sender As Object, e As EventArgs) Handles DataGridView1.Click
        If DataGridView1.SelectedRows.Count = 0 Then Exit Sub
        riga = DataGridView1.SelectedRows(0).Cells(0).Value.ToString
        TextBox1.Text = DataGridView1.SelectedRows(0).Cells(1).Value.ToString
        TextBox2.Text = DataGridView1.SelectedRows(0).Cells(2).Value.ToString
    End Sub

    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' Opened by Form2's "Seleziona" (TextBox4 = "1"): the chosen P.IVA becomes the default
        ' company of the settings.
        If TextBox4.Text = "1" And DataGridView1.SelectedRows.Count > 0 Then
            ' Cells(1) holds PartitaIva, because column 0 is the hidden rowid.
            Form2.TB4.Text = DataGridView1.SelectedRows(0).Cells(1).Value.ToString
            Me.Close()
        End If
    End Sub

End Class
