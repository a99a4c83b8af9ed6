''' <summary>
''' Saves and restores eight form settings in Impostazioniemail.txt, kept in the application startup
''' folder with one value per line. Each value is passed through cripta before it is written and
''' through decripta after it is read. The load order and the save order must match line for line:
''' three text boxes, the CheckBox1 state, three more text boxes, then the CheckBox2 state.
''' CheckBox1 decides whether TextBox4 and TextBox5 can be edited.
''' </summary>
Public Class Form40

    ''' <summary>
    ''' Setting CheckBox1.Checked during Load also raises this handler, so a stored "True" unlocks
    ''' the two fields without any extra code.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True Then
            TextBox4.ReadOnly = False
            TextBox5.ReadOnly = False
        Else
            TextBox4.ReadOnly = True
            TextBox5.ReadOnly = True
        End If
    End Sub

    Private Sub GroupBox2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox2.Enter

    End Sub

    Private Sub Form40_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim leggiinf As String
        ' When the file is absent, every control keeps its designer default.
        If My.Computer.FileSystem.FileExists(Application.StartupPath + "\Impostazioniemail.txt") Then
            Try
            Using objreader As New System.IO.StreamReader(Application.StartupPath + "\Impostazioniemail.txt")
            ' If reading or decoding fails partway, the exception goes to the message box, and the
            ' fields filled before the failure keep their new values.
            TextBox1.Text = decripta(objreader.ReadLine)
            TextBox2.Text = decripta(objreader.ReadLine)
            TextBox3.Text = decripta(objreader.ReadLine)
            leggiinf = decripta(objreader.ReadLine)
            ' A box is checked only by the exact text "True", which is what Boolean.ToString
            ' writes. Any other text leaves the box as it was, rather than clearing it.
            If leggiinf = "True" Then
                CheckBox1.Checked = True
            End If
            TextBox4.Text = decripta(objreader.ReadLine)
            TextBox5.Text = decripta(objreader.ReadLine)
            TextBox6.Text = decripta(objreader.ReadLine)
            leggiinf = decripta(objreader.ReadLine)
            If leggiinf = "True" Then
                CheckBox2.Checked = True
            End If
            End Using
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        End If

    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            ' This constructor overwrites any existing file rather than appending to it.
            Dim objwritter As New System.IO.StreamWriter(Application.StartupPath + "\Impostazioniemail.txt")
            objwritter.WriteLine(cripta(TextBox1.Text))
            objwritter.WriteLine(cripta(TextBox2.Text))
            objwritter.WriteLine(cripta(TextBox3.Text))
            objwritter.WriteLine(cripta(CheckBox1.Checked.ToString))
            objwritter.WriteLine(cripta(TextBox4.Text))
            objwritter.WriteLine(cripta(TextBox5.Text))
            objwritter.WriteLine(cripta(TextBox6.Text))
            objwritter.WriteLine(cripta(CheckBox2.Checked.ToString))
            objwritter.Close()
            ' The form closes only after every line has been written. An exception skips the
            ' close, so the user stays on the form.
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Passes the text and fixed settings to RijndaelSimple.Encrypt. Every value here must match
    ''' decripta exactly, or files saved earlier can no longer be read.
    ''' </summary>
    Function cripta(ByVal testocrip As String) As String
        Dim testo As String
        Dim crocce As String
        Dim passPhrase As String
        Dim saltValue As String
        Dim hashAlgorithm As String
        Dim passwordIterations As Integer
        Dim initVector As String
        Dim keySize As Integer
        testo = testocrip
        passPhrase = "PASSPHRASE_PLACEHOLDER"
        saltValue = "SALT_PLACEHOLDER"
        hashAlgorithm = "SHA1"
        passwordIterations = 2                  ' può essere qualsisi numero register
        initVector = "IV_PLACEHOLDER16"
        keySize = 256                ' può essere 192 o 128
        crocce = RijndaelSimple.Encrypt(testo, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize)
        Return crocce
    End Function
    ''' <summary>
    ''' Mirrors cripta by passing the same fixed settings to RijndaelSimple.Decrypt.
    ''' </summary>
    Function decripta(ByVal testocrip As String) As String
        Dim testo As String
        Dim crocce As String
        Dim passPhrase As String
        Dim saltValue As String
        Dim hashAlgorithm As String
        Dim passwordIterations As Integer
        Dim initVector As String
        Dim keySize As Integer
        passPhrase = "PASSPHRASE_PLACEHOLDER"
        saltValue = "SALT_PLACEHOLDER"
        hashAlgorithm = "SHA1"
        passwordIterations = 2                  ' può essere qualsisi numero register
        initVector = "IV_PLACEHOLDER16"
        keySize = 256                ' può essere 192 o 128
        crocce = testocrip
        testo = RijndaelSimple.Decrypt(crocce, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize)
        Return testo
    End Function
End Class
