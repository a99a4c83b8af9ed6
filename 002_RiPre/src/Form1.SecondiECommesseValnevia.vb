Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Seconds in a time text such as "08:30:00" (or "08:30"), for calcola.
    ''' </summary>
    Public Function trasforma(ByVal tempo As String) As Integer
        Dim parti As String() = tempo.Split(":"c)
        Dim secondi As Integer = CInt(parti(0)) * 3600 + CInt(parti(1)) * 60
        If parti.Length > 2 Then secondi += CInt(parti(2))
        Return secondi
    End Function

    ''' <summary>
    ''' Seconds back to a time text "hh:mm:ss", the inverse of trasforma.
    ''' </summary>
    Public Function ritrasforma(ByVal secondi As Integer) As String
        Return (secondi \ 3600).ToString("00") & ":" & ((secondi Mod 3600) \ 60).ToString("00") & ":" & (secondi Mod 60).ToString("00")
    End Function

    Public Sub nascondisedicalnorix()

    End Sub

    Public Sub controlloalertvalnevia()

    End Sub

    ''' <summary>
    ''' valnevia start: copies the account's job orders from the InOut table dbo.Commesseorari
    ''' into the local Commesseorari (times, hours, device, area), matched on Descrizione, so the
    ''' local IDs that employees use as schedule code stay as they are. Without an InOut account
    ''' nothing is asked; any failure ends silently, as in controllamensili.
    ''' </summary>
    Public Sub scaricacommesseinoutvalnevia()
        If InOutID = "" Then Exit Sub
        Try
            Dim con As New SqlClient.SqlConnection(stringacon)
            Dim adapter As New SqlClient.SqlDataAdapter("SELECT Descrizione, ENT1, USC1, ENT2, USC2, Ordinarie, OreSabato, Dispositivo, Coordinate, Raggio, TotaleOre FROM dbo.Commesseorari WHERE Cookie = @cookie", con)
            adapter.SelectCommand.Parameters.AddWithValue("@cookie", InOutID)
            Dim dsCommesse As New DataSet
            adapter.Fill(dsCommesse)
            For Each r As DataRow In dsCommesse.Tables(0).Rows
                Dim sql As String = "INSERT INTO Commesseorari (Descrizione, ENT1, USC1, ENT2, USC2, Ordinarie, OreSabato, Dispositivo, Coordinate, Raggio, TotaleOre) VALUES (@des, @e1, @u1, @e2, @u2, @ord, @sab, @dis, @coo, @rag, @tot)"
                If SelezionaParametri("SELECT ID FROM Commesseorari WHERE Descrizione = @des", "@des", r(0)).Tables(0).Rows.Count > 0 Then
                    sql = "UPDATE Commesseorari SET ENT1 = @e1, USC1 = @u1, ENT2 = @e2, USC2 = @u2, Ordinarie = @ord, OreSabato = @sab, Dispositivo = @dis, Coordinate = @coo, Raggio = @rag, TotaleOre = @tot WHERE Descrizione = @des"
                End If
                AggiornaParametri(sql, "@des", r(0), "@e1", r(1), "@u1", r(2), "@e2", r(3), "@u2", r(4), "@ord", r(5), "@sab", r(6), _
                                  "@dis", r(7), "@coo", r(8), "@rag", r(9), "@tot", r(10))
            Next
        Catch ex As Exception

        End Try
    End Sub

End Class
