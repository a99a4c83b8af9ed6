Imports System.Diagnostics

Public Class PresenzePITest

    ''' <summary>
    ''' Uploads the employees to the device stand-in, changes a badge and adds a person on the
    ''' device's data, then downloads: the change and the new person reach Dipendenti.
    ''' </summary>
    <Fact>
    Public Sub CaricaECambiaBadgeEScaricaDalDispositivo()
        Using amb As New Ambiente()
            Dim porta = PortaLibera()
            Dim datiDispositivo = Path.Combine(amb.Cartella, "presenzepi.txt")
            ' Five levels up from the executable is the folder that holds
            ' stubs/presenzepi_server.py, which is used as the working directory for python3.
            Dim radice = Path.GetFullPath(Path.Combine(Application.StartupPath, "..", "..", "..", "..", ".."))
            Dim dispositivo = Process.Start(New ProcessStartInfo("python3", "stubs/presenzepi_server.py --port " & porta & " --file " & datiDispositivo) With {.WorkingDirectory = radice, .UseShellExecute = False})
            ' portaa.txt beside the executable gives the port the main window connects to; the
            ' device address comes from indirizzopi below.
            File.WriteAllText(Path.Combine(Application.StartupPath, "portaa.txt"), porta.ToString)
            Try
                ' The test waits for the script to listen before any menu click tries to connect.
                AttendiPorta(porta)
                Dim principale = amb.Principale()
                amb.Esegui("INSERT INTO Dipendenti (ID, Cognome, Nome, Azienda, CodRilVir, Badge) VALUES (1, 'Rossi', 'Mario', 'IT1', '100', 'B1')")
                principale.pivaSel = "IT1"
                principale.indirizzopi = "127.0.0.1"
                principale.CaricaElencoNominativiSuPresenzePIToolStripMenuItem.PerformClick()
                ' Each record is code;name;;badge closed by an asterisk, with the third field
                ' empty.
                Assert.Equal("100;Rossi Mario;;B1*", File.ReadAllText(datiDispositivo))

                ' On the device, the badge of code 100 becomes B9 and code 200 is added, so the
                ' download must update one employee and insert the other.
                File.WriteAllText(datiDispositivo, "100;Rossi Mario;;B9*200;Verdi Luca;;B2*")
                principale.ScaricaElencoDaPresenzePIToolStripMenuItem.PerformClick()
                Dim righe = amb.Righe("SELECT CodRilVir, Cognome, Nome, Badge FROM Dipendenti ORDER BY ID")
                Assert.Equal(2, righe.Count)
                Assert.Equal("B9", righe(0)(3))
                Assert.Equal({"200", "Verdi", "Luca", "B2"}, righe(1).ItemArray.Select(Function(v) v.ToString).ToArray)
                ' Only the upload asks for confirmation, and each of the two transfers ends with a
                ' notice.
                Assert.Equal({"Caricare l'elenco sul dispositivo?", "Elenco caricato", "Elenco Scaricato"}, amb.Messaggi.ToArray)
            Finally
                ' The script is killed and the port file removed even when an assertion fails.
                dispositivo.Kill()
                File.Delete(Path.Combine(Application.StartupPath, "portaa.txt"))
            End Try
        End Using
    End Sub

End Class
