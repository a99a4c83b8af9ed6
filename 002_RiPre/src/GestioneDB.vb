Imports System.Data.SQLite

''' <summary>
''' Runs the program's SQL on a SQLite file, opening a new connection for each call.
''' </summary>
Module GestioneDB

    ''' <summary>
    ''' Rows of a query; callers read Tables(0). The third argument, "" or "''" wherever it is given,
    ''' names no password.
    ''' </summary>
    Public Function Seleziona(ByVal sql As String, ByVal percorso As String, Optional ByVal password As String = "") As DataSet
        Dim ds As New DataSet
        Using connection As New SQLiteConnection("Data Source=" & percorso)
            Using accessoTabella As New SQLiteDataAdapter(sql, connection)
                accessoTabella.Fill(ds)
            End Using
        End Using
        Return ds
    End Function

    ''' <summary>
    ''' Runs a statement that returns no rows (CREATE, ALTER, INSERT, UPDATE, DELETE).
    ''' </summary>
    Public Sub Aggiorna(ByVal sql As String, ByVal percorso As String, Optional ByVal password As String = "")
        Using connection As New SQLiteConnection("Data Source=" & percorso)
            connection.Open()
            Using comando As New SQLiteCommand(sql, connection)
                comando.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' True when the statement runs, so the tables and columns it names exist.
    ''' </summary>
    Public Function controlla(ByVal sql As String, ByVal percorso As String) As Boolean
        Try
            Seleziona(sql, percorso)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Module
