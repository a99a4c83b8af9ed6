Imports System.Data.SQLite

Public Class Form39

    Private Sub Form39_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ComboBox1.Items.Clear()
        ComboBox2.Items.Clear()
        For Each elemento In Form1.ComboBox2.Items
            ComboBox1.Items.Add(elemento)
        Next
        For Each elemento In Form1.ComboBox3.Items
            ComboBox2.Items.Add(elemento)
        Next
        ComboBox1.Text = Form1.ComboBox2.Text
        ComboBox2.Text = Form1.ComboBox3.Text
    End Sub

    ''' <summary>
    ''' Moves the timecard days of every month up to the chosen one (which must be past) into
    ''' Archivio.s3db, the archive whose Cartellino Form1_Load creates.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim periodo As Integer
        If ComboBox2.Text.Length <> 2 Or Not Integer.TryParse(ComboBox1.Text & ComboBox2.Text, periodo) Then
            MsgBox("Selezionare anno e mese")
            Exit Sub
        End If
        If periodo >= Today.Year * 100 + Today.Month Then
            MsgBox("Selezionare un mese passato")
            Exit Sub
        End If
        If MsgBox("Archiviare i cartellini fino a " & ComboBox2.Text & "/" & ComboBox1.Text & "?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        Try
            Dim righe As Integer = SpostaCartellino(Form1.PercorsoDatabase, Application.StartupPath & "\Archivio.s3db", "<=", periodo)
            MsgBox("Giorni archiviati: " & righe)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the Cartellino rows whose year and month (Anno * 100 + Mese) compare to periodo from
    ''' one database to the other, in the columns of the archive's Cartellino, and deletes them from
    ''' the first, in one transaction. Returns the rows moved. Form89 moves them back.
    ''' </summary>
    Friend Shared Function SpostaCartellino(ByVal da As String, ByVal a As String, ByVal confronto As String, ByVal periodo As Integer) As Integer
        Const colonne As String = "ID, CodDip, Anno, Mese, Giorno, GiornoSet, entrata1, uscita1, entrata2, uscita2, entrata3, uscita3, Ordinarie, TipoStraord, Straordinarie, Assenza1, OreAss1, Assenza2, OreAss2, Modif"
        Dim condizione As String = " WHERE Anno * 100 + Mese " & confronto & " @periodo"
        Dim righe As Integer
        Using conn As New SQLiteConnection("Data Source=" & da)
            conn.Open()
            Using cmd As New SQLiteCommand("ATTACH DATABASE @altro AS altro", conn)
                ' The connection string's path is read as a file path by the SQLite provider, ATTACH
                ' takes it as it stands: the "\" of StartupPath & "\Archivio.s3db" becomes the
                ' system's separator (no change on Windows).
                cmd.Parameters.AddWithValue("@altro", a.Replace("\", IO.Path.DirectorySeparatorChar))
                cmd.ExecuteNonQuery()
            End Using
            Using tr As SQLiteTransaction = conn.BeginTransaction()
                Using cmd As New SQLiteCommand("INSERT INTO altro.Cartellino (" & colonne & ") SELECT " & colonne & " FROM main.Cartellino" & condizione, conn, tr)
                    cmd.Parameters.AddWithValue("@periodo", periodo)
                    righe = cmd.ExecuteNonQuery()
                End Using
                Using cmd As New SQLiteCommand("DELETE FROM main.Cartellino" & condizione, conn, tr)
                    cmd.Parameters.AddWithValue("@periodo", periodo)
                    cmd.ExecuteNonQuery()
                End Using
                tr.Commit()
            End Using
        End Using
        Return righe
    End Function

End Class
