' Edits the available amount for one company, employee, year and absence description, and stores
' it in the SQLite database. The caller sets the Friend key fields and calls agg to fill the
' boxes. Loading the form fills the description list from Assenze, and picking a description
' reloads the amount from Totali. Saving upserts TotDisponibili, then aggtot upserts Totali with a
' recomputed residual, and "Riposo Compensativo" also replaces the DifPrec entry for the current
' period. TextBox4 and TextBox5 show the same amount in two formats, kept in step through
' Form1.convertiInMinuti and Form1.convertiDaMinuti.
Imports System.Data.SQLite

Public Class Form20


    ''' <summary>
    ''' CodiceAzienda, CodDip, Anno and Descrizione form the lookup key that AggiungiChiave binds
    ''' into every select, update and insert below.
    ''' </summary>
    Friend CodiceAzienda As String
    Friend CodDip As String
    Friend CognomeNome As String
    Friend Anno As String
    Friend Descrizione As String
    Friend TotDisponibile As String
    Friend Totale As String
    Friend TotResiduo As String
    Friend IDtot As String


    ''' <summary>
    ''' Copies the key fields into the boxes and derives TextBox5 from TextBox4. It then shows
    ''' column 5 of the matching TotDisponibili row in TextBox6. If no row matches, Rows(0) throws,
    ''' the empty Catch swallows it, and TextBox6 keeps its previous text.
    ''' </summary>
    Public Sub agg()

        TextBox1.Text = CognomeNome
        TextBox2.Text = Anno
        TextBox3.Text = Descrizione
        TextBox4.Text = TotDisponibile
        TextBox5.Text = Form1.convertiInMinuti(TextBox4.Text)
        Dim SQL As String = ""
        SQL = "SELECT * FROM TotDisponibili WHERE CodiceAzienda = @CodiceAzienda AND CodDip = @CodDip AND Anno = @Anno AND Descrizione = @Descrizione"
        Try
            Dim ds As DataSet = SelezionaChiave(SQL)
            TextBox6.Text = ds.Tables(0).Rows(0).Item(5).ToString
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Nothing becomes an empty string, so an unset field matches only rows whose column holds "".
    ''' Every query passed here must use all four parameter names.
    ''' </summary>
    Private Sub AggiungiChiave(cmd As SQLiteCommand)
        cmd.Parameters.AddWithValue("@CodiceAzienda", If(CodiceAzienda, ""))
        cmd.Parameters.AddWithValue("@CodDip", If(CodDip, ""))
        cmd.Parameters.AddWithValue("@Anno", If(Anno, ""))
        cmd.Parameters.AddWithValue("@Descrizione", If(Descrizione, ""))
    End Sub

    ''' <summary>
    ''' Fill opens and closes the connection by itself, and Using disposes it afterwards. The
    ''' returned DataSet stays usable once the connection is gone.
    ''' </summary>
    Private Function SelezionaChiave(Sql As String) As DataSet
        Dim ds As New DataSet
        Using conn As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & Form1.PercorsoDatabase)
            Dim da As New SQLiteDataAdapter(Sql, conn)
            AggiungiChiave(da.SelectCommand)
            da.Fill(ds)
        End Using
        Return ds
    End Function

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        ' The save runs only when both a description and an amount are entered. Otherwise the
        ' click does nothing and shows no message.
        If TextBox3.Text <> "" And TextBox4.Text <> "" Then


            Try

                'salvo i dati
                Dim d As Double = CDbl(TextBox4.Text)
                Dim conn As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & Form1.PercorsoDatabase)
                Dim Sql As String = "SELECT * FROM TotDisponibili WHERE CodiceAzienda = @CodiceAzienda AND CodDip = @CodDip AND Anno = @Anno AND Descrizione = @Descrizione"
                Dim da As New SQLiteDataAdapter(Sql, conn)
                AggiungiChiave(da.SelectCommand)
                Dim cm As New SQLiteCommand(Sql, conn)
                Dim ds As New DataSet
                da.Fill(ds, "TotDisponibili")

                Dim risposta As Boolean

                ' Exactly one matching row selects the update path. A count of zero, or of more
                ' than one, falls through to inserting a new row.
                If ds.Tables(0).Rows.Count = 1 Then
                    risposta = 1

                End If

                Dim conn3 As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & Form1.PercorsoDatabase)
                conn3.Open()

                If risposta Then

                    Sql = "UPDATE TotDisponibili SET TotDisponibile = @TotDisponibile WHERE ID = @ID"


                    Dim comm As Object
                    comm = New SQLiteCommand(Sql, conn3)
                    comm.Parameters.AddWithValue("@TotDisponibile", TextBox4.Text)
                    ' The update targets the found row by its ID, read from column 0, rather than
                    ' by the four-field key.
                    comm.Parameters.AddWithValue("@ID", ds.Tables(0).Rows(0).Item(0).ToString())
                    Dim ris As Integer = comm.ExecuteNonQuery

                Else

                    Sql = "INSERT INTO TotDisponibili (CodiceAzienda, CodDip, Anno, Descrizione, TotDisponibile) VALUES (@CodiceAzienda, @CodDip, @Anno, @Descrizione, @TotDisponibile)"

                    Dim comm1 As Object
                    comm1 = New SQLiteCommand(Sql, conn3)
                    AggiungiChiave(comm1)
                    comm1.Parameters.AddWithValue("@TotDisponibile", TextBox4.Text)
                    Dim ris1 As Integer = comm1.ExecuteNonQuery

                End If
                conn3.Close()

                'aggiorno nella tabella Totali
                aggtot()
                ' For this description, the DifPrec entry for the period is replaced by deleting
                ' it and then inserting it again. The period is the text of Form1.ComboBox2
                ' followed by that of ComboBox3.
                If TextBox3.Text = "Riposo Compensativo" Then
                    Dim periodo As String = Form1.ComboBox2.Text & Form1.ComboBox3.Text
                    Using connr As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & Form1.PercorsoDatabase)
                        connr.Open()
                        Dim sqlr As String = "Delete FROM DifPrec WHERE Periodo = @Periodo AND CodDip = @CodDip"
                        Dim cmr As New SQLiteCommand(sqlr, connr)
                        cmr.Parameters.AddWithValue("@Periodo", periodo)
                        cmr.Parameters.AddWithValue("@CodDip", If(CodDip, ""))
                        cmr.ExecuteNonQuery()
                        ' Commas are turned into dots and the text is parsed with the invariant
                        ' culture, so "7,5" and "7.5" both give 7.5 whatever the system locale.
                        Dim valore As Double = Double.Parse(TextBox4.Text.Replace(",", "."), System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture)
                        sqlr = "INSERT INTO DifPrec (Periodo, CodDip, Valore) VALUES (@Periodo, @CodDip, @Valore)"
                        cmr = New SQLiteCommand(sqlr, connr)
                        cmr.Parameters.AddWithValue("@Periodo", periodo)
                        cmr.Parameters.AddWithValue("@CodDip", If(CodDip, ""))
                        cmr.Parameters.AddWithValue("@Valore", valore)
                        cmr.ExecuteNonQuery()
                    End Using
                End If

                MsgBox("Dati salvati")
                ' Form1 refreshes its totals before this form closes, so the main window shows the
                ' saved value.
                Form1.aggiornatotali()

                Me.Close()


            Catch ex As Exception

                ' No transaction spans the steps, so writes that finished before the failure stay
                ' in the database.
                MsgBox("errore " & ex.ToString)

            End Try

        End If


    End Sub


    ''' <summary>
    ''' Upserts the Totali row for the current key using TextBox4 as the new available amount. It
    ''' opens its own connection and reports its own errors. When Button3 calls it, a failure here
    ''' does not stop the caller from showing "Dati salvati".
    ''' </summary>
    Public Sub aggtot()


        Try

            'prima cerco i dati
            Dim conn As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & Form1.PercorsoDatabase)
            Dim Sql As String = "SELECT * FROM Totali WHERE CodiceAzienda = @CodiceAzienda AND CodDip = @CodDip AND Anno = @Anno AND Descrizione = @Descrizione"
            Dim da As New SQLiteDataAdapter(Sql, conn)
            AggiungiChiave(da.SelectCommand)
            Dim cm As New SQLiteCommand(Sql, conn)
            Dim ds As New DataSet
            da.Fill(ds, "Totali")

            Dim risposta As Boolean = 0
            If ds.Tables(0).Rows.Count = 1 Then
                risposta = 1

            End If
            conn.Open()
            Try

            If risposta Then
                'calcolo il totale residuo
                Dim residuo As Double = (CDbl(TextBox4.Text)) - (CDbl(ds.Tables(0).Rows(0).Item(6)))
                ' The residual is the new amount minus column 6 of the existing row: 10 minus 4
                ' gives 6. A negative result is clamped only when the text is exactly "0", so 0
                ' minus 4 becomes 0, while 3 minus 4 stays -1.
                If residuo < 0 And TextBox4.Text = "0" Then
                    residuo = 0
                End If
                Sql = "UPDATE Totali SET TotDisponibile = @TotDisponibile, TotResiduo = @TotResiduo WHERE ID = @ID"
                cm = New SQLiteCommand(Sql, conn)
                cm.Parameters.AddWithValue("@TotDisponibile", TextBox4.Text)
                cm.Parameters.AddWithValue("@TotResiduo", CStr(residuo))
                ' The row updated is the one the key lookup above found.
                cm.Parameters.AddWithValue("@ID", ds.Tables(0).Rows(0).Item(0))
                Dim ris As Integer = cm.ExecuteNonQuery
            Else
                ' A new row starts with Totale '0' and a residual equal to the available amount.
                ' CognomeNome is stored only on insert.
                Sql = "INSERT INTO Totali (CodiceAzienda, CodDip, CognomeNome, Anno, Descrizione, Totale, TotDisponibile, TotResiduo) VALUES (@CodiceAzienda, @CodDip, @CognomeNome, @Anno, @Descrizione, '0', @TotDisponibile, @TotDisponibile)"
                cm = New SQLiteCommand(Sql, conn)
                AggiungiChiave(cm)
                cm.Parameters.AddWithValue("@CognomeNome", If(CognomeNome, ""))
                cm.Parameters.AddWithValue("@TotDisponibile", TextBox4.Text)
                Dim ris As Integer = cm.ExecuteNonQuery
            End If
            Finally
                ' The connection is closed whether the update or insert succeeds or throws.
                conn.Close()
            End Try

        Catch ex As Exception
            MsgBox("errore " & ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Fills the TextBox3 combo with column 1 of every Assenze row. If the read fails, a message is
    ''' shown and Exit Sub returns before Clear, so the existing items stay.
    ''' </summary>
    Private Sub Form20_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        Dim SQL As String = "SELECT * FROM Assenze"
        Dim PercorsoDatabase As String = Form1.PercorsoDatabase
        Dim conn As SQLiteConnection = New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & PercorsoDatabase)
        Dim da As SQLiteDataAdapter = New SQLiteDataAdapter(SQL, conn)
        Dim cm As SQLiteCommand = New SQLiteCommand(SQL, conn)
        Dim ds As New DataSet
        Try
            conn.Open()
            da.Fill(ds, "Assenze")
        Catch ex As Exception
            MsgBox("errore " & ex.Message)
            Exit Sub
        Finally
            conn.Close()
        End Try
        Dim t As DataTable = ds.Tables(0)
        Dim i As Int16

        TextBox3.Items.Clear()
        'aggiorno la combobox coi codici

        For i = 0 To t.Rows.Count - 1
            TextBox3.Items.Add(t.Rows(i).Item(1).ToString)

        Next

    End Sub


    ''' <summary>
    ''' Descrizione is updated before querying, so the key uses the newly picked description. When
    ''' Form1.VediMinuti is set, the stored value goes to TextBox5 and is converted back for
    ''' TextBox4; otherwise the reverse. If no Totali row exists, both boxes keep their old text.
    ''' </summary>
    Private Sub TextBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TextBox3.SelectedIndexChanged
        Descrizione = TextBox3.Text
        Dim SQL As String = "SELECT TotDisponibile FROM Totali WHERE CodiceAzienda = @CodiceAzienda AND CodDip = @CodDip AND Anno = @Anno AND Descrizione = @Descrizione"
        Try
            Dim g As DataSet = SelezionaChiave(SQL)
            If Form1.VediMinuti Then
                TextBox4.Text = Form1.convertiDaMinuti(g.Tables(0).Rows(0).Item(0).ToString)
                TextBox5.Text = g.Tables(0).Rows(0).Item(0).ToString
            Else
                TextBox4.Text = g.Tables(0).Rows(0).Item(0).ToString
                TextBox5.Text = Form1.convertiInMinuti(TextBox4.Text)
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' On leaving TextBox4, TextBox5 is recomputed from it; if the conversion fails, TextBox5 stays
    ''' unchanged.
    ''' </summary>
    Private Sub TextBox4_Leave(sender As Object, e As EventArgs) Handles TextBox4.Leave
        Try
            Dim s As String = Form1.convertiInMinuti(TextBox4.Text)
            TextBox5.Text = s

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Commas, dots and slashes are all turned into Form1.SeparatoreTempo before converting back
    ''' into TextBox4. For example, "1.30" and "1/30" end up in the same form.
    ''' </summary>
    Private Sub TextBox5_Leave(sender As Object, e As EventArgs) Handles TextBox5.Leave

        Try
            TextBox5.Text = TextBox5.Text.Replace(",", Form1.SeparatoreTempo)
            TextBox5.Text = TextBox5.Text.Replace(".", Form1.SeparatoreTempo)
            TextBox5.Text = TextBox5.Text.Replace("/", Form1.SeparatoreTempo)

            TextBox4.Text = Form1.convertiDaMinuti(TextBox5.Text)

        Catch ex As Exception

        End Try

    End Sub
End Class
