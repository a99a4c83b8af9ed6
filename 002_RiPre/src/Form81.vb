' Shows the non-empty entries of Form1's ComboBox10 as a one-column pick list and copies the
' double-clicked entry into a text box on Form1 or Form10. Set formselezionato and casellina
' before the double-click: formselezionato "1" targets Form1 and any other value targets Form10,
' while casellina "1", "2" or "3" picks the box.
Imports System
Public Class Form81
    Friend casellina As String
    Friend formselezionato As String
    Private Sub Form81_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Try


            Dim Seleziona As New DataSet
            Seleziona.Tables.Add("Sedi")
            Seleziona.Tables(0).Columns.Add("Sede")

            Dim s As Integer
 
            ' Copies each item except empty ones and "tutti" in any letter case, so the items "",
            ' "Tutti" and "Roma" give the single row "Roma".
            For s = 0 To Form1.ComboBox10.Items.Count - 1
                If Form1.ComboBox10.Items(s).ToString() <> "" And Form1.ComboBox10.Items(s).ToString().ToLower <> "tutti" Then
                    Seleziona.Tables(0).Rows.Add(Form1.ComboBox10.Items(s).ToString())
                End If

            Next
            Me.DataGridView1.DataSource = Seleziona.Tables(0)
            Me.DataGridView1.AutoResizeColumns()

        Catch ex As Exception

        End Try


    End Sub
    Private Sub DataGridView1_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles DataGridView1.DoubleClick
        Try

     
        If formselezionato = "1" Then
            If casellina = "1" Then
                ' Takes the first cell of the first selected row; with no row selected the
                ' exception is swallowed before Me.Close, so the form stays open.
                Form1.TextBox4.Text = DataGridView1.SelectedRows(0).Cells(0).Value().ToString()

            End If
            If casellina = "2" Then
                Form1.TextBox7.Text = DataGridView1.SelectedRows(0).Cells(0).Value().ToString()

            End If
            If casellina = "3" Then
                Form1.TextBox12.Text = DataGridView1.SelectedRows(0).Cells(0).Value().ToString()

            End If
        Else
                If casellina = "1" Then
                    Form10.TextBox55.Text = DataGridView1.SelectedRows(0).Cells(0).Value().ToString()

                End If
                If casellina = "2" Then
                    Form10.TextBox54.Text = DataGridView1.SelectedRows(0).Cells(0).Value().ToString()

                End If
                If casellina = "3" Then
                    Form10.TextBox53.Text = DataGridView1.SelectedRows(0).Cells(0).Value().ToString()

                End If
            End If
        ' Any casellina other than "1" to "3" writes nothing and still closes.
        Me.Close()
        Catch ex As Exception

        End Try
    End Sub
End Class
