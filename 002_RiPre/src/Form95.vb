''' <summary>
''' Manages the CategorieScadenze table through a grid and two text boxes, where TextBox1 holds the
''' selected row's id and TextBox2 its category name. Clicking a grid row fills both boxes. Button3
''' inserts a new row when the id box is empty and otherwise updates that id. Button2 deletes by
''' that id, and Button4 imports names from a text file. Each change reloads the grid, and closing
''' the form refreshes Form8's categories if Form8 is visible.
''' </summary>
Public Class Form95

    Private Sub Form95_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        caricacategorie()

    End Sub



    Sub caricacategorie()
        ' Any load error is swallowed silently, so the grid keeps its previous contents.
        Try

            Dim ds As New DataSet


            ds = GestioneDB.Seleziona("Select * from CategorieScadenze order by categoria asc", Form1.PercorsoDatabase, "")
            DataGridView1.DataSource = ds.Tables(0)
            DataGridView1.AutoResizeColumns()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Try
            ' An empty id means no row was picked, or pulisci cleared the boxes, so the name is
            ' added as a new row.
            If TextBox1.Text = "" Then
                ' Doubling single quotes keeps the name inside the SQL literal, so O'Neil becomes
                ' 'O''Neil'.
                GestioneDB.Aggiorna("Insert into CategorieScadenze (Categoria) values ('" & TextBox2.Text.ToString.Replace("'", "''") & "')", Form1.PercorsoDatabase, "")
            Else
                GestioneDB.Aggiorna("Update CategorieScadenze set Categoria = '" & TextBox2.Text.ToString.Replace("'", "''") & "' where id = '" & TextBox1.Text.Replace("'", "''") & "'", Form1.PercorsoDatabase, "")
            End If
            caricacategorie()
            pulisci()
        Catch ex As Exception
            MsgBox("errore " & ex.Message)
        End Try
    End Sub

    Sub pulisci()

        TextBox1.Text = ""
        TextBox2.Text = ""

    End Sub

    Sub elimina()
        Try
            GestioneDB.Aggiorna("Delete From categoriescadenze where id = '" & TextBox1.Text.Replace("'", "''") & "'", Form1.PercorsoDatabase, "")
            pulisci()
            caricacategorie()
        Catch ex As Exception
            MsgBox("errore " & ex.Message)
        End Try
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        elimina()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        pulisci()
    End Sub

    Private Sub Form95_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Form8.Visible Then
            Form8.categoriescadenze()
        End If
    End Sub

    Private Sub DataGridView1_Click(sender As Object, e As EventArgs) Handles DataGridView1.Click
        If DataGridView1.SelectedRows.Count = 0 Then Exit Sub
        ' This relies on the first two columns returned by Select * being the id and the category
        ' name.
        TextBox1.Text = DataGridView1.SelectedRows(0).Cells(0).Value.ToString
        TextBox2.Text = DataGridView1.SelectedRows(0).Cells(1).Value.ToString
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim sr As New System.IO.StreamReader(OpenFileDialog1.FileName)

        Do

            Dim riga As String = sr.ReadLine

            ' Blank lines in the file are skipped.
            If Not riga = "" Then

                Dim ds As DataSet = GestioneDB.Seleziona("Select * from CategorieScadenze where categoria = '" & riga.ToString.Replace("'", "''") & "'", Form1.PercorsoDatabase, "")

                ' Insert only when no row has this exact name, so a name repeated in the file is
                ' added once.
                If ds.Tables(0).Rows.Count = 0 Then

                    GestioneDB.Aggiorna("Insert into CategorieScadenze (Categoria) values ('" & riga.ToString.Replace("'", "''") & "')", Form1.PercorsoDatabase, "")

                End If


            End If

        Loop Until sr.EndOfStream

        sr.Close()

        caricacategorie()

    End Sub
End Class
