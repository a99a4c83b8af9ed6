Imports System.Net
Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' The InOut stand-in (stubs/inout_server.py) for one test: started on free local ports with its
''' own temporary database, and InOutServer.txt written beside the program to point it there.
''' Esegui and Righe work straight on the stand-in's SQLite file. Dispose stops it and removes both.
''' </summary>
Public Class ServerInOut
    Implements IDisposable

    Public ReadOnly Database As String = Path.Combine(Path.GetTempPath(), "inout-" & Guid.NewGuid().ToString("N") & ".sqlite")
    Public ReadOnly Impostazione As String = Path.Combine(Application.StartupPath, "InOutServer.txt")
    Public ReadOnly Log As New StringBuilder
    Private ReadOnly Processo As Process

    Public Sub New()
        Dim portaSql = PortaLibera(), portaWeb = PortaLibera()
        ' The tests run from 002_RiPre/tests/bin/Debug/net48: the repository is five folders up.
        Dim radice = Path.GetFullPath(Path.Combine(Application.StartupPath, "..", "..", "..", "..", ".."))
        Dim avvio As New ProcessStartInfo("python3", String.Format("stubs/inout_server.py --port {0} --http-port {1} --db ""{2}""", portaSql, portaWeb, Database)) With {
            .WorkingDirectory = radice, .UseShellExecute = False, .RedirectStandardError = True}
        Processo = Process.Start(avvio)
        AddHandler Processo.ErrorDataReceived, Sub(s, e)
                                                   SyncLock Log
                                                       Log.AppendLine(e.Data)
                                                   End SyncLock
                                               End Sub
        Processo.BeginErrorReadLine()
        Dim limite = DateTime.Now.AddSeconds(20)
        Do
            Try
                Using prova As New TcpClient("127.0.0.1", portaSql)
                End Using
                Exit Do
            Catch ex As SocketException
                If DateTime.Now > limite OrElse Processo.HasExited Then Throw New InvalidOperationException("the InOut stand-in did not start: " & Log.ToString)
                Threading.Thread.Sleep(100)
            End Try
        Loop
        File.WriteAllLines(Impostazione, {
            String.Format("Server=tcp:127.0.0.1,{0};Initial Catalog=InOut;Encrypt=False;Connection Timeout=10;", portaSql),
            String.Format("http://127.0.0.1:{0}/it/RepRipre.aspx", portaWeb)})
    End Sub

    Public Sub Esegui(ByVal sql As String)
        RiPre.GestioneDB.Aggiorna(sql, Database)
    End Sub

    Public Function Righe(ByVal sql As String) As DataRowCollection
        Return RiPre.GestioneDB.Seleziona(sql, Database).Tables(0).Rows
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        File.Delete(Impostazione)
        Try
            Processo.Kill()
            Processo.WaitForExit(5000)
        Catch ex As InvalidOperationException
        End Try
        Processo.Dispose()
        File.Delete(Database)
    End Sub

End Class
