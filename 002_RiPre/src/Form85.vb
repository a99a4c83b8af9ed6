''' <summary>
''' Edits one line of text kept in Op.txt in the program folder: load shows it, and the button
''' overwrites the file and closes the form.
''' </summary>
Public Class Form85

  Private Sub Form85_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' The file is checked for rather than caught, so a first run with no file leaves the box
    ' empty.
    If System.IO.File.Exists(Application.StartupPath & "\Op.txt") Then
      Dim k As New IO.StreamReader(Application.StartupPath + "\Op.txt")

      TextBox1.Text = k.ReadLine

      k.Close()
    End If
  End Sub

  Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
    Try
      Dim q As New IO.StreamWriter(Application.StartupPath + "\Op.txt")
      q.WriteLine(TextBox1.Text)
      q.Close()
      ' Reached only after the write succeeds; on failure the message is shown and the form stays
      ' open.
      Me.Close()
    Catch ex As Exception
      MessageBox.Show(ex.Message)

    End Try
  End Sub
End Class
