' Module1 stands in for the vendor's licence-key check, whose algorithm this project cannot hold:
' controllaPassword refuses every key, so the program always runs its trial path.
Imports System.Security.Cryptography
Imports System.Text

Module Module1

    ''' <summary>
    ''' The vendor's key check. It refuses every key.
    ''' </summary>
    Public Function controllaPassword(ByVal chiave As String) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' The machine code shown in Registr: twelve digits made from the given text.
    ''' </summary>
    Public Function creaCodice(ByVal testo As String) As String
        Dim hash As Byte() = SHA1.Create().ComputeHash(Encoding.UTF8.GetBytes(testo))
        Dim codice As String = ""
        For i As Integer = 0 To 11
            codice &= (hash(i) Mod 10).ToString
        Next
        Return codice
    End Function

End Module
