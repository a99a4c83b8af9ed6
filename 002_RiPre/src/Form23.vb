Imports System.IO

Public Class Form23

    ' Until the day files are brought in, the import that opened this window (AggiornamentoDiverso)
    ' stops on FileErrato.
    Private Sub Form23_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Form1.FileErrato = True
        ' The punches folder of the settings (Percorso timbrature predefinito) holds one
        ' year-month folder of day files per month.
        If Form1.PercorsoGP <> "" Then
            TextBox1.Text = Form1.PercorsoGP & "\" & Form1.ComboBox2.Text & "-" & Form1.ComboBox3.Text
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Form1.Folder1.ShowDialog() = DialogResult.OK Then
            TextBox1.Text = Form1.Folder1.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Copies the day files 1.csv to 31.csv of the chosen folder into StartupPath\yyyy-mm, the
    ''' folder AggiornamentoDiverso reads.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim cartella As String = Application.StartupPath & "\" & Form1.ComboBox2.Text & "-" & Form1.ComboBox3.Text
        Dim copiati As Integer = 0
        Try
            For g As Integer = 1 To 31
                If File.Exists(TextBox1.Text & "\" & g & ".csv") Then
                    Directory.CreateDirectory(cartella)
                    File.Copy(TextBox1.Text & "\" & g & ".csv", cartella & "\" & g & ".csv", True)
                    copiati += 1
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try
        If copiati = 0 Then
            MsgBox("Nella cartella selezionata non ci sono file dei giorni presenze")
            Exit Sub
        End If
        Form1.FileErrato = False
        Me.Close()
    End Sub

End Class
