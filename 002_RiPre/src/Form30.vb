Public Class Form30

    ''' <summary>
    ''' The opening password saved by Form29 (first line of Password.txt); "" when none is set.
    ''' </summary>
    Public Function PasswordApertura() As String
        Dim percorso As String = Application.StartupPath & "\Password.txt"
        If Not System.IO.File.Exists(percorso) Then Return ""
        Return System.IO.File.ReadAllText(percorso)
    End Function

    Private Sub Form30_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With no password set the start goes on.
        If PasswordApertura() = "" Then Me.Close()
    End Sub

    ''' <summary>
    ''' A wrong password ends the program.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If TextBox1.Text = PasswordApertura() Then
            Me.Close()
        Else
            MsgBox("Password errata")
            End
        End If
    End Sub

    ''' <summary>
    ''' Closing the window without the password ends the program, as a wrong password does.
    ''' </summary>
    Private Sub Form30_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If TextBox1.Text <> PasswordApertura() Then End
    End Sub

End Class
