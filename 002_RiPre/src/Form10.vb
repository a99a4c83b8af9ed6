Public Class Form10

    ' Site of the employee's restaurant (Dipendenti.Nota1), set by the windows that open the timecard.
    Friend sederistorazione As String = ""

    Public Sub aggiorna()

    End Sub

    ''' <summary>
    ''' The date part is ignored and seconds count, e.g. 08:30:00 gives 8.5.
    ''' </summary>
    Public Function Ore2Double(ByVal tempo As Date) As Double
        Dim ore, minuti, secondi As Short
        Dim risultato As Double
        ore = tempo.Hour
        minuti = tempo.Minute
        secondi = tempo.Second
        risultato = ore + (minuti / 60) + (secondi / 3600)
        Return Math.Round(risultato, 8)
    End Function

    Function DaCentAMin(ByVal valore As String) As Integer
        'Trasforma da 8.5 a 510 minuti
        Dim val As Double
        If valore = "" Then
            val = 0
        Else
            val = valore
        End If
        Dim tempoAppoggio As String = Form1.convertiInMinuti(val.ToString)
        Dim minuti As String() = tempoAppoggio.Split(Form1.SeparatoreTempo)
        Dim dd As Integer = minuti(0) * 60
        dd = dd + minuti(1)
        Return dd
    End Function

    Function DaMinAOra(ByVal valore As String) As String
        Return ""
    End Function

End Class
