Imports System.Data.SQLite
Imports System.IO
Imports System.Net

Public Class Form77

    ''' <summary>
    ''' Sends the company's employees to the Presenze PI device in the records of its badge list
    ''' ("code;Cognome Nome;;badge*", as popolatabella reads them back), so that a later download
    ''' of /elencobadge gives them back. Address and port as the download takes them.
    ''' </summary>
    Public Sub caricaelenco()
        Try
            Dim porta As String = "8082"
            If File.Exists(Application.StartupPath & "\portaa.txt") Then
                porta = File.ReadAllLines(Application.StartupPath & "\portaa.txt")(0)
            End If
            Dim ds As New DataSet
            Using con As New SQLiteConnection("Data Source=" & Form1.PercorsoDatabase)
                Using da As New SQLiteDataAdapter("SELECT CodRilVir, Cognome, Nome, Badge FROM Dipendenti WHERE Azienda = @piva ORDER BY Cognome", con)
                    da.SelectCommand.Parameters.AddWithValue("@piva", Form1.pivaSel)
                    da.Fill(ds)
                End Using
            End Using
            Dim elenco As String = ""
            For Each riga As DataRow In ds.Tables(0).Rows
                elenco &= riga(0).ToString & ";" & riga(1).ToString & " " & riga(2).ToString & ";;" & riga(3).ToString & "*"
            Next
            Using client As New WebClient()
                Dim campi As New Specialized.NameValueCollection
                campi.Add("Elenco81", elenco)
                client.UploadValues("http://" & Form1.indirizzopi & ":" & porta & "/elencobadge", "POST", campi)
            End Using
            MsgBox("Elenco caricato")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
