' Lets the user browse, add, edit and delete rows of the CompFest table in the SQLite database
' whose path comes from Form1.PercorsoDatabase. On load the grid is filled by aggiorna, the combo
' gets the Qualifica values, and aggiungi proposes the next free ID. Clicking a grid row copies
' its cells into the edit fields. Button3 saves those fields, updating the row if the ID already
' exists and inserting it otherwise. Button2 deletes the row with the shown ID, and both buttons
' then reload the grid.
Imports System.Data.SqlClient
Imports Syncfusion.XlsIO
Imports System.Data.SQLite
Imports DGVE
Imports DGVE.Pdf
Public Class Form18

    ''' <summary>
    ''' Adds the second column of every Qualifica row to ComboBox1, appending to any items already
    ''' in the list.
    ''' </summary>
    Public Sub AggiornaCombo()
        Dim st As String = ""
        st = "SELECT * FROM Qualifica"
        Dim DB As String
        DB = (Form1.PercorsoDatabase)
        Dim connection As SQLiteConnection = New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & DB)
        Dim accessoTabella As SQLiteDataAdapter = New SQLiteDataAdapter(st, connection)
        Dim ds As DataSet = New DataSet()
        accessoTabella.Fill(ds, "Qualifica")
        For Each reader As DataRow In ds.Tables(0).Rows
            ComboBox1.Items.Add(reader(1).ToString())
        Next
    End Sub

    Private Sub aggiorna()
        Dim DB As String

        Dim verificacodiceST = "SELECT * FROM CompFest"
        DB = (Form1.PercorsoDatabase)
        Dim connection As SQLiteConnection = New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & DB)
        Dim accessoTabella As SQLiteDataAdapter = New SQLiteDataAdapter(verificacodiceST, connection)
        Dim cmm As SQLiteCommand
        cmm = New SQLiteCommand(verificacodiceST, connection)
        Dim ds As DataSet = New DataSet()

        ' If opening or filling fails, the error is shown and the grid keeps its previous data,
        ' but Finally still closes the connection.
        Try
            connection.Open()
            accessoTabella.Fill(ds, "CompFest")
        Catch ex As Exception
            MsgBox("errore " & ex.Message)
            Exit Sub
        Finally
            connection.Close()
        End Try
        Dim dt As DataTable
        dt = ds.Tables(0)
        DataGridView1.DataSource = dt
        DataGridView1.AutoResizeColumns()
    End Sub

    Private Sub Form18_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        aggiorna()
        AggiornaCombo()
        aggiungi()
    End Sub

    ''' <summary>
    ''' Copies the selected row's first four cells into the ID field, the combo and the two day
    ''' fields. If no row is selected, SelectedRows(0) throws and the empty Catch leaves the fields
    ''' unchanged.
    ''' </summary>
    Private Sub DataGridView1_Click(sender As Object, e As EventArgs) Handles DataGridView1.Click
        Try
            TextBox1.Text = DataGridView1.SelectedRows(0).Cells(0).Value
            ComboBox1.Text = DataGridView1.SelectedRows(0).Cells(1).Value
            TextBox2.Text = DataGridView1.SelectedRows(0).Cells(2).Value
            TextBox3.Text = DataGridView1.SelectedRows(0).Cells(3).Value

        Catch
        End Try
    End Sub



    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        aggiungi()
    End Sub

    ''' <summary>
    ''' Proposes a new ID and clears the day fields. The combo text is left as it is.
    ''' </summary>
    Public Sub aggiungi()
        Dim verificacodiceST As String

        Dim connection As SQLiteConnection = New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & Form1.PercorsoDatabase)

        verificacodiceST = "SELECT * FROM CompFest"

        Dim accessoTabella As SQLiteDataAdapter = New SQLiteDataAdapter(verificacodiceST, connection)
        Dim cmm As SQLiteCommand
        cmm = New SQLiteCommand(verificacodiceST, connection)
        Dim ds As DataSet = New DataSet()
        accessoTabella.Fill(ds, "CompFest")

        'verifica se non ci sono record nel DB
        If ds.Tables(0).Rows.Count = 0 Then
            TextBox1.Text = "1"
        Else
            ' The new ID is the first column of the last row returned plus one, so a last ID of 7
            ' gives "8".
            TextBox1.Text = ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1).Item(0) + 1
        End If
        TextBox2.Text = ""
        TextBox3.Text = ""
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' All three text fields must be filled, which normally happens after a row has been
        ' clicked.
        If TextBox1.Text <> "" And TextBox2.Text <> "" And TextBox3.Text <> "" Then
            Try
                If MsgBox("Confermi la cancellazione?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                    Dim conn As SQLiteConnection = New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & Form1.PercorsoDatabase)
                    Dim st As String
                    conn.Open()
                    Try
                    ' CInt throws for a non-numeric ID. The outer Catch then reports it, and the
                    ' grid is not refreshed.
                    st = "Delete FROM CompFest WHERE ID = " & CInt(TextBox1.Text)
                    Dim cmm As Object

                    cmm = New SQLiteCommand(st, conn)

                    Dim cancella As Integer = cmm.ExecuteNonQuery
                    Finally
                        conn.Close()
                    End Try
                    aggiorna()
                End If
            Catch ex As Exception
                MsgBox("errore " & ex.Message)
            End Try
        Else
            MsgBox("E' necessario selezionare una riga prima di effettuare una cancellazione")
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim trovato As Boolean
        If (TextBox1.Text = "" Or TextBox2.Text = "" Or TextBox3.Text = "" Or ComboBox1.Text = "") Then
            MsgBox("Compilare tutti i campi")
            Exit Sub
        End If

        ' Day values are built into the SQL text rather than passed as parameters, so they must
        ' pass IsNumeric first.
        If Not IsNumeric(TextBox2.Text) Or Not IsNumeric(TextBox3.Text) Then
            MsgBox("Inserire valori numerici nei campi relativi ai giorni")
            Exit Sub
        End If
        Try

            Dim connection As SQLiteConnection = New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & Form1.PercorsoDatabase)


            Dim verificacodiceST = "SELECT * FROM CompFest WHERE ID = " & CInt(TextBox1.Text)
            Dim accessoTabella As SQLiteDataAdapter = New SQLiteDataAdapter(verificacodiceST, connection)
            Dim cmm As SQLiteCommand
            cmm = New SQLiteCommand(verificacodiceST, connection)
            Dim ds As DataSet = New DataSet()
            accessoTabella.Fill(ds, "CompFest")
            'verifica se il codice che sto verificando è il mio oppure un duplicato
            If ds.Tables(0).Rows.Count = 1 Then
                trovato = True
            End If

            Dim conn As SQLiteConnection = New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & Form1.PercorsoDatabase)
            Dim st As String
            conn.Open()
            Try
            If trovato = True Then
                ' Commas become dots so a value typed as 1,5 enters the SQL as the literal 1.5.
                ' Qualifica is the only value passed as a parameter.
                st = "UPDATE CompFest SET Qualifica = @Qualifica, Giorno1 = " & TextBox2.Text.Replace(",", ".") & " , Giorno2 = " & TextBox3.Text.Replace(",", ".") & "  WHERE ID = " & CInt(TextBox1.Text)

                Dim cmmnd As Object = New SQLiteCommand(st, conn)
                cmmnd.Parameters.AddWithValue("@Qualifica", ComboBox1.Text)
                Dim scrivi As Integer = cmmnd.ExecuteNonQuery
            Else
                st = "INSERT INTO CompFest (ID, Qualifica, Giorno1, Giorno2) VALUES (" & TextBox1.Text & " , @Qualifica, " & TextBox2.Text.Replace(",", ".") & ", " & TextBox3.Text.Replace(",", ".") & ")"

                Dim cmmnd As Object = New SQLiteCommand(st, conn)
                cmmnd.Parameters.AddWithValue("@Qualifica", ComboBox1.Text)
                Dim scrivi As Integer = cmmnd.ExecuteNonQuery
            End If
            Finally
                conn.Close()
            End Try
            MsgBox("Dati salvati")
            aggiorna()
            ' After saving, aggiungi proposes the next ID and clears the day fields, ready for a
            ' new entry.
            aggiungi()
        Catch ex As Exception
            MsgBox("errore " & ex.Message)
        End Try
    End Sub



End Class
