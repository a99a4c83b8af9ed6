Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Local ports for the stand-ins a test starts.
''' </summary>
Module Porte

    ''' <summary>
    ''' A free local port below 32768, so it also fits Form41's Short port.
    ''' </summary>
    Function PortaLibera() As Integer
        For porta = 20000 + New Random().Next(10000) To 32000
            Try
                Dim l As New TcpListener(IPAddress.Loopback, porta)
                l.Start()
                l.Stop()
                Return porta
            Catch ex As SocketException
            End Try
        Next
    End Function

    ''' <summary>
    ''' Waits until something listens on the port (ten seconds at most).
    ''' </summary>
    Sub AttendiPorta(ByVal porta As Integer)
        For i = 1 To 100
            Try
                Using c As New TcpClient("127.0.0.1", porta)
                    Return
                End Using
            Catch ex As SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
    End Sub

End Module
