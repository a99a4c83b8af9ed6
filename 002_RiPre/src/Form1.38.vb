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

    Public Sub scaricacommesseinoutvalnevia()

    End Sub

End Class
