' Sends one email with an attached file to a typed recipient and logs each successful send in the
' MailInviate table, which a grid shows filtered by month and year. On load it copies the year
' list from Form1 and reads the SMTP settings from Impostazioniemail.txt. It first reads that file
' as plain lines, then re-reads it with every line passed through decripta if the first read
' throws. Subject, body and recipient default to values from Form10. Button1 checks the input and
' starts Timer1, whose tick does the send, records the row and closes the form. aggiorna either
' loads the month's rows or creates the table when it is absent.
Imports System.Net.Mail

Public Class Form41
    Friend cartella As String
    Friend cartellaStore As String
    Private entry(0) As String
    Private maxentry As Short = 0
    Friend si As Boolean = False
    Friend numeroPausa As Integer = 0
    Friend minutiPausa As Integer
    Friend FacciamoPausa As Boolean = False
    ''' <summary>
    ''' Filled by Form41_Load from the settings file, one line each in declaration order, and used
    ''' by Timer1_Tick to build the sender and the SmtpClient.
    ''' </summary>
    Private denomin As String
    Private mail As String
    Private server As String
    Private autentic As Boolean
    Private username As String
    Private password As String
    Private porta As Short
    Private ssl As Boolean

    Friend elencoMail(10000) As String
    Friend elencoConfermato(10000) As String

    Private intervallo As Short
    Private AspNetMessage As MailMessage = New MailMessage()

    Private numero As Short

    Private pari As Boolean = False

    Friend finiamo As Boolean

    Private almenouninvio As Boolean
    Private almenounerrore As Boolean
    Private controlloErrori As Boolean
    Private cèerrore As Boolean

    Private volte As Short
    Private volte2 As Short

    Friend secondi As Short
    Private limiteUsato As Short


    Private Sub Form41_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ComboBox5.Items.Clear()
        Dim i As Integer
        For i = 0 To Form1.ComboBox2.Items.Count - 1
            Me.ComboBox5.Items.Add(Form1.ComboBox2.Items(i))
        Next

        ' Me.Close below does not leave this handler, so the combo boxes and aggiorna at the end
        ' still run when the file is missing.
        If My.Computer.FileSystem.FileExists(Application.StartupPath & "\Impostazioniemail.txt") = True Then
            Dim sr As New System.IO.StreamReader(Application.StartupPath & "\Impostazioniemail.txt")
            autentic = False
            ' Any exception here switches to the encrypted read. For example, if the port line
            ' holds encrypted text, CInt throws and the whole file is read again from its first
            ' line.
            Try
                denomin = sr.ReadLine
                mail = sr.ReadLine
                server = sr.ReadLine
                Dim si As String = sr.ReadLine
                If si = "True" Then autentic = True
                username = sr.ReadLine
                password = sr.ReadLine
                ' A port outside the Short range makes CShort overflow, which also triggers the
                ' encrypted re-read.
                porta = CShort(CInt(sr.ReadLine))
                ssl = CBool(sr.ReadLine)
                sr.Close()
            Catch ex As Exception
                sr.Close()
                Try
                Using sr2 As New System.IO.StreamReader(Application.StartupPath & "\Impostazioniemail.txt")
                denomin = decripta(sr2.ReadLine)
                mail = decripta(sr2.ReadLine)
                server = decripta(sr2.ReadLine)
                Dim si As String = decripta(sr2.ReadLine)
                If si = "True" Then autentic = True
                username = decripta(sr2.ReadLine)
                password = decripta(sr2.ReadLine)
                porta = CShort(CInt(decripta(sr2.ReadLine)))
                ssl = CBool(decripta(sr2.ReadLine))
                End Using
                Catch ex2 As Exception
                    ' When decryption also fails, only the settings assigned before the failing
                    ' line keep values, and the form stays open.
                    MsgBox(ex2.Message)
                End Try
            End Try
            ' Subject and body start with the same text, built from Form10's month and year.
            Me.TextBox2.Text = "Cartellino " & Form10.ComboBox4.Text & "-" & Form10.ComboBox5.Text
            Me.TextBox3.Text = "Cartellino " & Form10.ComboBox4.Text & "-" & Form10.ComboBox5.Text
            Me.TextBox1.Text = Form10.TextBox28.Text
        Else
            MsgBox("Modificare Le impostazioni relative all'invio della mail.")
            Me.Close()
        End If
        Me.ComboBox5.Text = Form10.ComboBox5.Text
        Me.ComboBox4.Text = Form10.ComboBox4.Text
        aggiorna()

    End Sub

    Public Sub aggiorna()
        If GestioneDB.controlla("SELECT * FROM [MailInviate]", Form1.PercorsoDatabase) Then
            ' CInt on the month runs outside the Try below, so a non-numeric month throws out of
            ' aggiorna. The year text is appended unchanged.
            Dim dati As DataSet = GestioneDB.Seleziona("SELECT * FROM MailInviate WHERE Mese = " & CInt(Me.ComboBox4.Text) & " And Anno = " & Me.ComboBox5.Text, Form1.PercorsoDatabase, "")
            Try
                ' A failed table lookup is ignored, so the grid keeps whatever it showed before.
                Me.DataGridView1.DataSource = dati.Tables(0)
            Catch ex As Exception

            End Try
        Else
            ' Nothing is shown after creating the table. A later aggiorna call, such as Button2's,
            ' loads the empty table.
            Dim s As String = "CREATE TABLE [MailInviate] ([ID] INTEGER  PRIMARY KEY AUTOINCREMENT NOT NULL, [Nominativo] VARCHAR(20)  NULL, [email] VARCHAR(20)  NULL, [Mese] INTEGER  NULL, [Anno] INTEGER NULL);"
            GestioneDB.Aggiorna(s, Form1.PercorsoDatabase, "")

        End If
    End Sub

    ''' <summary>
    ''' Decrypts using the same fixed passphrase, salt, hash, iteration count, IV and key size on
    ''' every call, so the settings lines must have been encrypted with these same values.
    ''' </summary>
    Public Function decripta(ByVal testocrip As String) As String
        Dim PassPhrase As String = "PASSPHRASE_PLACEHOLDER"
        Dim SaltValue As String = "SALT_PLACEHOLDER"
        Dim HashAlgorithm As String = "SHA1"
        Dim PasswordIterations As Integer = 2
        Dim InitVector As String = "IV_PLACEHOLDER16"
        Dim KeySize As Integer = 256
        decripta = RijndaelSimple.Decrypt(testocrip, PassPhrase, SaltValue, HashAlgorithm, PasswordIterations, InitVector, KeySize)
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Only emptiness is checked here. A malformed address is rejected later by To.Add inside
        ' the Try.
        If TextBox1.Text <> "" And TextBox2.Text <> "" Then
            Label4.Visible = True
            Button1.Visible = False
            ' The send is deferred to the tick, so this handler returns and Label4 can be shown
            ' before the blocking Send call.
            Timer1.Start()

        Else
            MsgBox("Email destinatario e oggetto sono obbligatori")
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Stopping first makes each Button1 click produce exactly one send attempt.
        Timer1.Stop()
        Dim myMail As New MailMessage
        Try
            ' This default is replaced at once. An empty or malformed mail setting makes the
            ' MailAddress constructor throw into the Catch.
            Dim myAddress As New MailAddress("info@mittente.example")
            If denomin <> "" Then
                myAddress = New MailAddress(mail, denomin)
            Else
                myAddress = New MailAddress(mail)
            End If


            myMail.From = myAddress
            myMail.To.Add(TextBox1.Text)
            myMail.Subject = TextBox2.Text
            myMail.Body = TextBox3.Text
            myMail.IsBodyHtml = False
            ' TextBox4 holds the attachment path. An empty or missing path throws here, before
            ' anything is sent.
            myMail.Attachments.Add(New Attachment(TextBox4.Text))
            myMail.DeliveryNotificationOptions = System.Net.Mail.DeliveryNotificationOptions.OnFailure


            Dim smtp As New SmtpClient(server)
            If autentic Then
                Dim myCredential As New System.Net.NetworkCredential(username, password)
                smtp.UseDefaultCredentials = False

                smtp.Credentials = myCredential
            End If

            smtp.EnableSsl = ssl
            smtp.Port = porta
            smtp.Send(myMail)

            MsgBox("email inviata correttamente")

            ' Single quotes are doubled in the two text values, while month and year go in as the
            ' raw combo box text. The row is written only after Send returns.
            Dim sqlstring As String = "INSERT INTO [MailInviate] (Nominativo, email, Mese, Anno) VALUES (" & "'" & Replace(Form10.TextBox13.Text & " " & Form10.TextBox12.Text, "'", "''") & "', " & "'" & Replace(TextBox1.Text, "'", "''") & "', " & Me.ComboBox4.Text & ", " & Me.ComboBox5.Text & ")"


            GestioneDB.Aggiorna(sqlstring, Form1.PercorsoDatabase, "")

            smtp = Nothing

            ' Mono's MailMessage.Dispose leaves the attachment's file open: it is released here and
            ' after a failed send.
            myMail.Attachments.Dispose()
            myMail.Dispose()
            myMail = Nothing
            ' Lines after the Try still run on the closing form.
            Me.Close()
        Catch ex As Exception
            MsgBox("Invio mail non riuscito:" & ex.Message)
            ' On failure the form stays open, and the lines below restore Button1 for another try.
            myMail.Attachments.Dispose()
        End Try
        Label4.Visible = False
        Button1.Visible = True

        Exit Sub

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        aggiorna()
    End Sub


End Class
