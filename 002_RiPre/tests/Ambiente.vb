Imports System.Globalization
Imports System.Threading

''' <summary>
''' A fresh folder and database for each test, with the program's Italian culture.
''' </summary>
Public Class Ambiente
    Implements IDisposable

    Public ReadOnly Cartella As String
    Public ReadOnly Database As String

    Public Sub New()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        Cartella = Path.Combine(Path.GetTempPath(), "ripre-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Cartella)
        Database = Path.Combine(Cartella, "Presenze.s3db")
        RiPre.My.MyProject.Forms.Form1.PercorsoDatabase = Database
    End Sub

    Public Function Righe(ByVal sql As String) As DataRowCollection
        Return RiPre.GestioneDB.Seleziona(sql, Database).Tables(0).Rows
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            Directory.Delete(Cartella, True)
        Catch ex As IOException
        End Try
    End Sub

End Class
