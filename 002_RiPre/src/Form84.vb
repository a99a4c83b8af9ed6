''' <summary>
''' Lets the user choose a backup folder and keeps its path as the single line of autobackup.txt in
''' the program folder, reading it back into TextBox1 on load.
''' </summary>
Public Class Form84

    Private Sub Form84_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
      Try
        ' If the file is missing or unreadable, the exception is ignored and the box simply stays
        ' empty.
        Dim x As New IO.StreamReader(Application.StartupPath + "\autobackup.txt")

        Me.TextBox1.Text = x.ReadLine

        x.Close()
      Catch ex As Exception

      End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
      Try
        If Me.FolderBrowserDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub

        TextBox1.Text = FolderBrowserDialog1.SelectedPath

        ' Written when the dialog returns OK, with whatever SelectedPath holds; Load reads
        ' back only this line.
        Dim f As New IO.StreamWriter(Application.StartupPath + "\autobackup.txt")
        f.WriteLine(TextBox1.Text)

        f.Close()
      Catch ex As Exception

      End Try
    End Sub
End Class
