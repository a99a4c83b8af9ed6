Public Class Form56

    Private Sub Form56_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ComboBox2.Text = Form1.ComboBox2.Text
        ComboBox3.Text = Form1.ComboBox3.Text
        aggiorna()
    End Sub

    ''' <summary>
    ''' The month's OreSbilancio rows of the selected company's employees.
    ''' </summary>
    Sub aggiorna()
        Try
            Dim ds As DataSet = Form1.SelezionaParametri("SELECT Codice, Nominativo, Anno, Mese, Saldo FROM [OreSbilancio] " _
                & "WHERE Anno = @anno AND Mese = @mese AND Codice IN (SELECT ID FROM [Dipendenti] WHERE Azienda = @azienda) ORDER BY Nominativo", _
                "@anno", CInt(ComboBox2.Text), "@mese", CInt(ComboBox3.Text), "@azienda", Form1.pivaSel)
            DataGridView1.DataSource = ds.Tables(0)
            DataGridView1.AutoResizeColumns()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        aggiorna()
    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        aggiorna()
    End Sub

    ''' <summary>
    ''' Replaces the month's rows with one per employee with a timecard in the month: for every
    ''' day, ordinary hours plus absence hours less the hours the work schedule expects, as the
    ''' clock-report import checks a day (Form1.ImportaReport.vb): the schedule's hours on a day marked "x",
    ''' the hours written for that weekday, or none on a day off.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            Dim anno As Integer = CInt(ComboBox2.Text)
            Dim mese As Integer = CInt(ComboBox3.Text)
            Dim dip As DataSet = Form1.SelezionaParametri("SELECT ID, Cognome || ' ' || Nome, CodiceOrario FROM [Dipendenti] " _
                & "WHERE Azienda = @azienda AND ID IN (SELECT CodDip FROM [Cartellino] WHERE Anno = @anno AND Mese = @mese) ORDER BY ID", _
                "@azienda", Form1.pivaSel, "@anno", anno, "@mese", mese)
            Form1.AggiornaParametri("DELETE FROM [OreSbilancio] WHERE Anno = @anno AND Mese = @mese AND Codice IN (SELECT ID FROM [Dipendenti] WHERE Azienda = @azienda)", _
                "@anno", anno, "@mese", mese, "@azienda", Form1.pivaSel)
            For Each d As DataRow In dip.Tables(0).Rows
                Dim orario As DataSet = Form1.SelezionaParametri("SELECT * FROM [OrariLavoro] WHERE ID = @id", "@id", d(2))
                Dim cart As DataSet = Form1.SelezionaParametri("SELECT Giorno, TOTAL(Ordinarie) + TOTAL(OreAss1) + TOTAL(OreAss2) FROM [Cartellino] " _
                    & "WHERE CodDip = @coddip AND Anno = @anno AND Mese = @mese GROUP BY Giorno", "@coddip", d(0), "@anno", anno, "@mese", mese)
                Dim saldo As Double = 0
                For Each c As DataRow In cart.Tables(0).Rows
                    saldo += CDbl(c(1)) - OrePreviste(orario, Form1.GiornoSettimana2(CInt(c(0)), mese, anno))
                Next
                Form1.AggiornaParametri("INSERT INTO [OreSbilancio] (Codice, Nominativo, Anno, Mese, Saldo) VALUES (@codice, @nominativo, @anno, @mese, @saldo)", _
                    "@codice", d(0).ToString, "@nominativo", d(1).ToString, "@anno", anno, "@mese", mese, "@saldo", CStr(Math.Round(saldo, 2)))
            Next
            aggiorna()
        Catch ex As Exception
            MsgBox("Calcolo non riuscito: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Hours the OrariLavoro row expects on a weekday (0 Monday .. 6 Sunday, columns 5-11):
    ''' (fine2 - inizio2) + (fine1 - inizio1) on "x", only the first pair when the second is not
    ''' a time, a span past midnight wrapped by 24; the number written for an overtime weekday;
    ''' 0 on an empty day or without a schedule.
    ''' </summary>
    Function OrePreviste(ByVal orario As DataSet, ByVal giornoSett As Integer) As Double
        If orario.Tables(0).Rows.Count = 0 Then Return 0
        Dim r As DataRow = orario.Tables(0).Rows(0)
        Dim segno As String = r(giornoSett + 5).ToString
        If segno = "" Then Return 0
        If segno <> "x" Then Return CDbl(segno)
        Dim ore As Double = 0
        If IsDate(r(1).ToString) And IsDate(r(2).ToString) Then
            ore = Form1.Ore2Double(CDate(r(2).ToString)) - Form1.Ore2Double(CDate(r(1).ToString))
            If IsDate(r(3).ToString) And IsDate(r(4).ToString) Then
                ore += Form1.Ore2Double(CDate(r(4).ToString)) - Form1.Ore2Double(CDate(r(3).ToString))
            End If
        End If
        If ore < 0 Then ore += 24
        Return ore
    End Function

End Class
