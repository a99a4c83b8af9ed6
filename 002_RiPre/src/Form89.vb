''' <summary>
''' Restores one archived month of timecard days. Load copies Form1's year and month lists and its
''' current choices into this window's combos. Button1 checks the period and asks
''' Form39.SpostaCartellino to move that month's rows from Archivio.s3db, beside the executable,
''' back into the working database.
''' </summary>
Public Class Form89

    Private Sub Form89_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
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
    ''' Brings the chosen month's timecard days back from Archivio.s3db (Form39 put them there).
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim periodo As Integer
        ' The month must be two characters, so "2024" and "03" join into 202403. A month written
        ' as "3" is refused rather than read as 20243.
        If ComboBox2.Text.Length <> 2 Or Not Integer.TryParse(ComboBox1.Text & ComboBox2.Text, periodo) Then
            MsgBox("Selezionare anno e mese")
            Exit Sub
        End If
        Try
            ' "=" selects only that single period. The count returned is the number of days moved,
            ' and zero means the archive held none for that month.
            Dim righe As Integer = Form39.SpostaCartellino(Application.StartupPath & "\Archivio.s3db", Form1.PercorsoDatabase, "=", periodo)
            If righe = 0 Then
                MsgBox("Il mese selezionato non è nell'archivio")
            Else
                MsgBox("Giorni ripristinati: " & righe)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
