' Manages one employee's attachments, deadlines and alert settings. It keeps local SQLite tables,
' reached through GestioneDB and Form1.PercorsoDatabase, in step with a remote SQL Server reached
' through Form1.stringacon and scoped by Form1.InOutID. TextBox7 holds the employee code that keys
' attachments, deadlines and remote rows. TextBox56 holds the selected local deadline ID, and
' whether it is empty decides between insert and update. DataGridView2 and DataGridView3 fill the
' edit fields by fixed column positions. Remote deadline rows share no ID with local ones, so
' remote updates and deletes find them by matching field values and must run before the local row
' or the edit fields change.
Imports System.Data.SqlClient
Imports System.Data.SQLite
Imports System.IO

Partial Public Class Form8
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This runs only when Form1.Opzione is "valnevia". It inserts or updates the remote alert row
    ''' for Cookie plus code_id, then copies the same flags to the local Dipendenti row. With
    ''' neither box ticked, the alert is removed instead.
    ''' </summary>
    Public Sub inserimentoskebby()
        If Form1.Opzione = "valnevia" Then

            Dim stringacon As String = Form1.stringacon
            Dim cn3 As New SqlConnection
            cn3.ConnectionString = stringacon

            ' Only the row count of this lookup is used, to choose between the INSERT and UPDATE
            ' branches further down.
            Dim stringa As String = "SELECT * FROM dbo.alertinout WHERE Cookie = '" & Form1.InOutID & "' and code_id ='" & TextBox7.Text.Replace("'", "''") & "'"
            Dim da3 As New SqlDataAdapter(stringa, cn3)
            Dim ds3 As New DataSet()
            ' Fill opens the closed connection and closes it again by itself, so cn3 is closed
            ' when the branches below call Open on it.
            da3.Fill(ds3)
            da3.Dispose()

            If CheckBox2.Checked = True Or CheckBox3.Checked = True Then
                ' An unticked box leaves its flag and value as empty strings, and those empty
                ' strings overwrite what was stored before. For example, with only CheckBox2
                ' ticked: vero = "si", email = TextBox15, vero1 = "" and sms = "".
                Dim vero As String = ""
                Dim email As String = ""
                Dim vero1 As String = ""
                Dim sms As String = ""
                If CheckBox2.Checked = True Then
                    vero = "si"
                    email = TextBox15.Text.Replace("'", "''")
                End If
                If CheckBox3.Checked = True Then
                    vero1 = "si"
                    sms = TextBox16.Text.Replace("'", "''")
                End If
                ' The commesseorari row whose id is in TextBox5 supplies the closing time written
                ' to orariochiusura.
                Dim s As String = "Select * from commesseorari where id = '" & TextBox5.Text.Replace("'", "''") & "'"
                Dim dts As DataSet = GestioneDB.Seleziona(s, Form1.PercorsoDatabase, "")
                Dim scn As New SQLiteConnection
                ' The local Dipendenti update runs on its own SQLiteCommand rather than through
                ' GestioneDB, so it needs this separate connection.
                scn = New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & Form1.PercorsoDatabase)

                ' This default is kept when the lookup returns no table, no row or no sixth
                ' column; the empty Catch swallows any of those errors.
                Dim chiusura As String = "18:00:00"
                Try
                    chiusura = dts.Tables(0).Rows(0).Item(5).ToString
                Catch ex As Exception
                End Try

                If ds3.Tables(0).Rows.Count = 0 Then
                    ' Nominativo is first and last name joined by a space. UltimoInvio gets a
                    ' fixed literal timestamp, and the update branch writes the same one.
                    stringa = "INSERT INTO dbo.alertinout (Cookie, Code_id, Nominativo, Alertemail, Email, Alertsms, numerosms, usernameskebby, passwordskebby, orariochiusura, UltimoInvio) VALUES ('" & Form1.InOutID & "', '" & TextBox7.Text.Replace("'", "''") & "','" & TextBox2.Text.Replace("'", "''") & " " & TextBox3.Text.Replace("'", "''") & "','" & vero & "','" & email & "','" & vero1 & "','" & sms & "', '" & Form1.usernameskebby.Replace("'", "''") & "','" & Form1.passwordskebby.Replace("'", "''") & "', '" & chiusura.Replace("'", "''") & "', '2018-01-01 00:00:00.000')"
                    Dim cmd3 As New SqlCommand(stringa, cn3)
                    cn3.Open()
                    Dim rows As Integer = cmd3.ExecuteNonQuery()
                    cmd3.Dispose()
                    cn3.Close()
                    ' The local row is written only after the remote command has succeeded. There
                    ' is no Try in this method, so a remote failure leaves Dipendenti untouched
                    ' and the exception reaches the caller.
                    scn.Open()
                    ' CInt(TextBox1.Text) throws on an empty or non-numeric ID. The remote row has
                    ' already been written by the time that happens.
                    Dim Query As String = "UPDATE Dipendenti SET alertmailskebby = '" & vero & "', emailskebby = '" & email & "', " & _
                         "alertsmsskebby = '" & vero1 & "', Numeroskebby = '" & sms & "' WHERE ID = " & CInt(TextBox1.Text)
                    ' Declaring scd As Object makes ExecuteNonQuery a late-bound call.
                    Dim scd As Object = New SQLiteCommand(Query, scn)
                    Dim rowsAffected As Integer = scd.ExecuteNonQuery()
                    scn.Close()

                Else
                    ' Every matching remote row is rewritten except Nominativo, which keeps the
                    ' value it got at insert time.
                    stringa = "Update dbo.alertinout set alertemail = '" & vero & "', email = '" & email & "', alertsms = '" & vero1 & "', numerosms = '" & sms & "', orariochiusura = '" & chiusura.Replace("'", "''") & "', usernameskebby = '" & Form1.usernameskebby.Replace("'", "''") & "', passwordskebby = '" & Form1.passwordskebby.Replace("'", "''") & "', UltimoInvio = '2018-01-01 00:00:00.000' where cookie = '" & Form1.InOutID & "' and code_id = '" & TextBox7.Text.Replace("'", "''") & "'"
                    Dim cmd3 As New SqlCommand(stringa, cn3)
                    cn3.Open()
                    Dim rows As Integer = cmd3.ExecuteNonQuery()
                    cmd3.Dispose()
                    cn3.Close()
                    scn.Open()
                    Dim Query As String = "UPDATE Dipendenti SET alertmailskebby = '" & vero & "', emailskebby = '" & email & "', " & _
                         "alertsmsskebby = '" & vero1 & "', Numeroskebby = '" & sms & "' WHERE ID = " & CInt(TextBox1.Text)
                    Dim scd As Object = New SQLiteCommand(Query, scn)
                    Dim rowsAffected As Integer = scd.ExecuteNonQuery()
                    scn.Close()

                End If
                ' Clearing the boxes means a later call with nothing re-ticked takes the removal
                ' branch.
                TextBox15.Text = ""
                TextBox16.Text = ""
                CheckBox2.Checked = False
                CheckBox3.Checked = False
            Else
                ' The local Dipendenti flags are not changed by this branch inside this method.
                cancelladaalertskebby()
            End If
        End If
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' TextBox8 is set after Show, so whatever Form64 does while loading for the first time
        ' still sees the earlier text.
        Form64.Show()
        Form64.TextBox8.Text = "1"
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    Private Sub DataGridView1_DefaultValuesNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles DataGridView1.DefaultValuesNeeded

    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' The value 6 is MsgBoxResult.Yes, so only a Yes answer proceeds.
        If MsgBox("Attenzione con questa operazione verranno caricati i dati dell'elenco su InOut sovrascrivendo quelli presenti, procedere comunque?", MsgBoxStyle.YesNo) = 6 Then


            Dim stringa As String = ""
            Dim stringa1 As String = ""
            Dim stringacon As String = Form1.stringacon
            Dim cn3 As New SqlConnection
            Dim counter As Integer
            Dim sQuery As String = ""
            Dim InOutID As String = ""
            cn3.ConnectionString = stringacon

            stringa = ""
            InOutID = Form1.InOutID
            ' The first column of the company row for this cookie becomes the Username under which
            ' the list entries are stored.
            Dim stringa1c As String = "SELECT * FROM dbo.DatiAzienda WHERE Cookie = '" & InOutID & "'"
            Dim codice As String = ""
            cn3.ConnectionString = stringacon
            Dim da As New SqlDataAdapter(stringa1c, cn3)
            cn3.Open()

            Try
                Dim ds As New DataSet
                da.Fill(ds)
                ' If no company row exists, Rows(0) throws before anything is deleted, and the
                ' catch shows the error.
                codice = ds.Tables(0).Rows(0).Item(0).ToString.Replace("'", "''")
                Dim cMyCommand1 As New SqlCommand()
                ' The list is fully replaced: all entries for this username are deleted, then one
                ' row is inserted per grid row. A failing insert stops the loop, the rows already
                ' inserted stay, and the exception text is shown.
                stringa1c = "DELETE FROM dbo.ElencoPersone WHERE Username = '" & codice & "'"
                cMyCommand1 = New SqlCommand(stringa1c, cn3)
                counter = cMyCommand1.ExecuteNonQuery()
                For c As Integer = 0 To DataGridView1.Rows.Count - 1
                    ' Grid columns are taken by position: 11 is code_id, 1 and 2 are joined with a
                    ' space into Full_name, 28 is Other_code and 4 is Categoria. Every row gets
                    ' the same fixed Personal_Password literal.
                    stringa1c = "insert into dbo.elencopersone (code_id, Full_name, Other_code, Categoria, username, Personal_Password) values('" & DataGridView1.Rows(c).Cells(11).Value.ToString.Replace("'", "''") & "','" & DataGridView1.Rows(c).Cells(1).Value.ToString.Replace("'", "''") & " " & DataGridView1.Rows(c).Cells(2).Value.ToString.Replace("'", "''") & "','" & DataGridView1.Rows(c).Cells(28).Value.ToString.Replace("'", "''") & "','" & DataGridView1.Rows(c).Cells(4).Value.ToString.Replace("'", "''") & "','" & codice & "','123123');"
                    cMyCommand1 = New SqlCommand(stringa1c, cn3)
                    counter = cMyCommand1.ExecuteNonQuery()
                Next
                MsgBox("Dati caricati correttamente")
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
            ' The catch does not rethrow, so the connection is closed on both success and failure.
            cn3.Close()
        End If

    End Sub

    Private Sub DataGridView1_ClientSizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.ClientSizeChanged

    End Sub

    Private Sub TextBox29_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox29.DoubleClick
        Try
            ' The dialog result is not checked, so TextBox29 takes whatever FileName holds after
            ' the dialog closes, also after Cancel.
            OpenFileDialog1.ShowDialog()
            TextBox29.Text = OpenFileDialog1.FileName
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Try
            ' The stored file name, the description and the source path are required; TextBox26 is
            ' not checked here.
            If TextBox27.Text = "" Or TextBox28.Text = "" Or TextBox29.Text = "" Then
                MsgBox("Compilare tutti i campi")
            Else
                ' Any dot anywhere in the name passes: "contratto.pdf" is accepted, while
                ' "contratto" is rejected.
                If TextBox27.Text.IndexOf(".") = -1 Then
                    MsgBox("Indicare l'estensione del file" & vbNewLine & "ESEMPIO: .pdf o .jpeg")
                Else
                    ' The default root folder sits under the application folder. When
                    ' percorsoallegati.txt exists, its first line replaces it.
                    Dim percorso As String = Application.StartupPath & "\Allegati"
                    If System.IO.File.Exists(Application.StartupPath & "\percorsoallegati.txt") Then
                        Dim sr As New StreamReader(Application.StartupPath & "\percorsoallegati.txt")
                        percorso = sr.ReadLine
                        sr.Close()
                    End If
                    ' Each employee gets a subfolder named after TextBox26, created on demand
                    ' together with the root folder if that is missing too.
                    If My.Computer.FileSystem.DirectoryExists(percorso) Then
                        If My.Computer.FileSystem.DirectoryExists(percorso & "\" & TextBox26.Text) Then
                        Else
                            My.Computer.FileSystem.CreateDirectory(percorso & "\" & TextBox26.Text)
                        End If
                    Else
                        My.Computer.FileSystem.CreateDirectory(percorso)
                        My.Computer.FileSystem.CreateDirectory(percorso & "\" & TextBox26.Text)
                    End If
                    ' Overwrite is True, so a file with the same name in the same folder is
                    ' replaced. The INSERT below still adds another Allegati row for it.
                    My.Computer.FileSystem.CopyFile(TextBox29.Text, percorso & "\" & TextBox26.Text & "\" & TextBox27.Text, True)
                    ' The full destination path is stored so the grid double-click can open the
                    ' copied file and Button9 can delete it.
                    Dim stringa As String = "Insert into Allegati (Coddip, CognomeNome, NomeFile, Descrizione, Percorso) values ('" & TextBox7.Text.Replace("'", "''") & "','" & TextBox26.Text.Replace("'", "''") & "','" & TextBox27.Text.Replace("'", "''") & "','" & TextBox28.Text.Replace("'", "''") & "','" & (percorso & "\" & TextBox26.Text & "\" & TextBox27.Text).Replace("'", "''") & "')"

                    GestioneDB.Aggiorna(stringa, Form1.PercorsoDatabase, "")
                    caricaallegati()
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Sub caricaallegati()
        Try
            ' The column order NomeFile, Descrizione, Percorso is what the grid handlers rely on
            ' when they read cells 0, 1 and 2.
            Dim stringa As String = "Select Nomefile, Descrizione, Percorso from Allegati where coddip = '" & TextBox7.Text.Replace("'", "''") & "'"
            Dim ds As New DataSet
            ds = GestioneDB.Seleziona(stringa, Form1.PercorsoDatabase, "")
            DataGridView2.DataSource = ds.Tables(0)
            ' Any failure is swallowed and leaves the grid as it was.
            DataGridView2.AutoResizeColumns()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DataGridView2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView2.DoubleClick
        Try
            ' Process.Start opens the stored path with the program the shell associates with it. A
            ' missing selection or a missing file is ignored silently.
            Process.Start(DataGridView2.SelectedRows(0).Cells(2).Value.ToString)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DataGridView2_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellContentClick
        Try
            ' These fields feed Button8 and Button9. Button9 deletes by the selected row, and by
            ' TextBox27 only when no row is selected.
            TextBox27.Text = DataGridView2.SelectedRows(0).Cells(0).Value.ToString
            TextBox28.Text = DataGridView2.SelectedRows(0).Cells(1).Value.ToString
            TextBox29.Text = DataGridView2.SelectedRows(0).Cells(2).Value.ToString
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim percorsofile As String = ""
        ' TextBox27 is the fallback name used when reading the selected row fails.
        Dim nomefile As String = TextBox27.Text
        Try
            ' When the file delete fails because the file is already gone, the catch still
            ' removes the database row.
            percorsofile = DataGridView2.SelectedRows(0).Cells(2).Value.ToString
            nomefile = DataGridView2.SelectedRows(0).Cells(0).Value.ToString
            My.Computer.FileSystem.DeleteFile(percorsofile)
            ' The row is removed by employee code and file name, so every Allegati row with that
            ' name for the employee goes, including repeats left by Button8.
            Dim stringa As String = "Delete from Allegati where coddip = '" & TextBox7.Text.Replace("'", "''") & "' and nomefile = '" & nomefile.Replace("'", "''") & "'"

            GestioneDB.Aggiorna(stringa, Form1.PercorsoDatabase, "")
            caricaallegati()
            pulisciallegati()
        Catch ex As Exception
            ' File.Exists decides how the failure is handled. If the file is still present, the
            ' delete really failed and only the message is shown. If percorsofile is still empty
            ' or the file is gone, the database row is removed.
            If System.IO.File.Exists(percorsofile) Then
                MsgBox(ex.Message)
            Else
                Dim stringa As String = "Delete from Allegati where coddip = '" & TextBox7.Text.Replace("'", "''") & "' and nomefile = '" & nomefile.Replace("'", "''") & "'"

                GestioneDB.Aggiorna(stringa, Form1.PercorsoDatabase, "")
                caricaallegati()
                pulisciallegati()
            End If
        End Try
    End Sub

    Public Sub pulisciallegati()
        TextBox27.Text = ""
        TextBox28.Text = ""
        TextBox29.Text = ""
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Try
            ' VB's And binds tighter than Or, so the reminder-days field is required only when
            ' Form1.Opzione is "renberix"; the description and category are always required.
            If TextBox30.Text = "" Or ComboBox18.Text = "" Or Form1.Opzione = "renberix" And TextBox57.Text = "" Then
                MsgBox("Inserire tutti i dati")
            Else
                ' With TextBox56 empty a new local deadline is inserted; otherwise the local row
                ' with that ID is updated.
                If TextBox56.Text = "" Then
                    ' Both dates go through convertidata and SQLite's date(). GiorniPreavviso is
                    ' stored as text as typed.
                    Dim stringa As String = "Insert into Scadenze (Coddip, CognomeNome, DescrizioneScadenza, DataScadenza, CategoriaScadenza, OwnerScadenza, GiorniPreavviso, Data) values ('" & TextBox7.Text.Replace("'", "''") & "','" & TextBox31.Text.Replace("'", "''") & "','" & TextBox30.Text.Replace("'", "''") & "', date('" & convertidata(DateTimePicker3.Value) & "'),'" & ComboBox18.Text.Replace("'", "''") & "','" & TextBox58.Text.Replace("'", "''") & "', '" & TextBox57.Text.Replace("'", "''") & "', Date('" & convertidata(DateTimePicker6.Value) & "'))"

                    GestioneDB.Aggiorna(stringa, Form1.PercorsoDatabase, "")
                    If Form1.InOutID <> "" Then
                        ' The remote copy is written only after the local insert and only when a
                        ' cookie is set. The picker date is passed in explicitly.
                        caricascadenzesuinout(DateTimePicker3.Value)
                    End If

                    pulisciscadenze()
                Else
                    If Form1.InOutID <> "" Then
                        ' This must run before the local UPDATE, because it reads the old local
                        ' values to find the matching remote row.
                        aggiornascadenzainout()
                    End If
                    Dim stringa As String = "Update Scadenze set DescrizioneScadenza = '" & TextBox30.Text.Replace("'", "''") & "', DataScadenza = date('" & convertidata(DateTimePicker3.Value) & "'),  CategoriaScadenza = '" & ComboBox18.Text.Replace("'", "''") & "', OwnerScadenza = '" & TextBox58.Text.Replace("'", "''") & "', GiorniPreavviso = '" & TextBox57.Text.Replace("'", "''") & "', Data = Date('" & convertidata(DateTimePicker6.Value) & "') where id = '" & TextBox56.Text.Replace("'", "''") & "'"

                    GestioneDB.Aggiorna(stringa, Form1.PercorsoDatabase, "")
                    pulisciscadenze()
                End If
                ' Caricascadenze also clears the edit fields, so the next Aggiungi starts in
                ' insert mode. Errors anywhere in this handler are dropped by the empty outer
                ' Catch.
                Caricascadenze()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub aggiornascadenzainout()
        Try
            Dim stringacon As String = Form1.stringacon
            Dim cn3 As New SqlConnection
            cn3.ConnectionString = stringacon
            Dim InOutID As String = Form1.InOutID

            ' Without a cookie there is no remote copy to update, so nothing happens.
            If InOutID = "" Then
            Else
                Dim sQuery As String = ""
                cn3.ConnectionString = stringacon
                cn3.Open()
                Try
                    ' The local row is read by the ID in TextBox56 before Button10's local UPDATE
                    ' changes it.
                    Dim s1 As String = "Select * from scadenze where id = '" & TextBox56.Text.ToString.Replace("'", "''") & "'"
                    Dim dts As New DataSet
                    dts = GestioneDB.Seleziona(s1, Form1.PercorsoDatabase, "")
                    Dim sCommand As New SqlCommand
                    ' The remote row has no shared ID, so it is matched on the pre-edit values
                    ' taken from columns 3, 4 and 5 of the local row. If that lookup finds no row,
                    ' the error is shown and the remote copy stays unchanged.
                    sQuery = "Update dbo.Scadenze set DescrizioneScadenza = '" & TextBox30.Text.ToString.Replace("'", "''") & "', DataScadenza = '" & convertidata(DateTimePicker3.Value) & "', CategoriaScadenza = '" & ComboBox18.Text.ToString.Replace("'", "''") & "', EmailAlert = '" & TextBox58.Text.ToString.Replace("'", "''") & "', Giornipreavviso = '" & TextBox57.Text.ToString.Replace("'", "''") & "' where cookie = '" & InOutID & "' and code_id = '" & TextBox7.Text.ToString.Replace("'", "''") & "' and DescrizioneScadenza = '" & dts.Tables(0).Rows(0).Item(3).ToString.Replace("'", "''") & "' and datascadenza = '" & convertidata(CDate(dts.Tables(0).Rows(0).Item(4).ToString)) & "' and categoriascadenza = '" & dts.Tables(0).Rows(0).Item(5).ToString.Replace("'", "''") & "'"
                    sCommand = New SqlCommand(sQuery, cn3)
                    ' When no remote row matches the old values, ExecuteNonQuery returns 0 and
                    ' nothing is reported. The local OwnerScadenza value is written to the remote
                    ' EmailAlert column.
                    Dim Tot As Integer = sCommand.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
                cn3.Close()

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Sub caricascadenzesuinout(ByVal dataricevuta As Date)
        Try
            Dim stringacon As String = Form1.stringacon
            Dim cn3 As New SqlConnection
            cn3.ConnectionString = stringacon
            Dim InOutID As String = Form1.InOutID

            If InOutID = "" Then
            Else
                Dim sQuery As String = ""
                cn3.ConnectionString = stringacon
                cn3.Open()
                Try
                    Dim sCommand As New SqlCommand
                    ' Inviata and Vista start as empty strings. The date comes from the parameter
                    ' rather than from the picker.
                    sQuery = "insert into dbo.Scadenze (Cookie, Code_Id, DescrizioneScadenza, DataScadenza, CategoriaScadenza, EmailAlert, Giornipreavviso, Inviata, Vista) values ('" & InOutID & "', '" & TextBox7.Text.ToString.Replace("'", "''") & "', '" & TextBox30.Text.ToString.Replace("'", "''") & "', '" & convertidata(dataricevuta) & "', '" & ComboBox18.Text.ToString.Replace("'", "''") & "', '" & TextBox58.Text.ToString.Replace("'", "''") & "', '" & TextBox57.Text.ToString.Replace("'", "''") & "', '', '')"
                    sCommand = New SqlCommand(sQuery, cn3)
                    Dim Tot As Integer = sCommand.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
                cn3.Close()

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Sub Caricascadenze()
        Try

            ' Cells are read by position elsewhere: 0 is description, 1 is Data, 2 is
            ' DataScadenza, 3 is category, 4 is owner, 5 is days and 6 is ID.
            Dim stringa As String = "Select DescrizioneScadenza, Data, DataScadenza, CategoriaScadenza, OwnerScadenza, GiorniPreavviso, ID from Scadenze where coddip = '" & TextBox7.Text.Replace("'", "''") & "'"
            Dim ds As New DataSet
            ds = GestioneDB.Seleziona(stringa, Form1.PercorsoDatabase, "")
            DataGridView3.DataSource = ds.Tables(0)
            DataGridView3.AutoResizeColumns()
            DataGridView3.Columns(1).HeaderText = "Data Documento"
            ' Each reload clears the edit fields, including the ID, so no row stays selected for
            ' editing.
            pulisciscadenze()
        Catch ex As Exception
        End Try
    End Sub

    Public Sub pulisciscadenze()
        Try
            ' Clearing TextBox56 is what switches Button10 back to inserting.
            TextBox56.Text = ""
            TextBox58.Text = ""
            TextBox30.Text = ""
            ComboBox18.Text = ""
            TextBox57.Text = ""
            DateTimePicker3.ResetText()
            DateTimePicker6.ResetText()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Try
            If TextBox30.Text = "" Then
                MsgBox("Selezionare una scadenza")
            Else

                If MsgBox("Confermi l'operazione?", MsgBoxStyle.YesNo) = 6 Then
                    ' Local rows are matched on employee, description, due date, category and
                    ' owner rather than on ID. Every deadline identical in those fields is
                    ' deleted.
                    Dim stringa As String = "Delete From [Scadenze] where coddip = '" & TextBox7.Text.Replace("'", "''") & "' and DescrizioneScadenza = '" & TextBox30.Text.Replace("'", "''") & "' and DataScadenza = date('" & convertidata(DateTimePicker3.Value) & "') and descrizionescadenza = '" & TextBox30.Text.Replace("'", "''") & "'  and categoriascadenza = '" & ComboBox18.Text.Replace("'", "''") & "' and ownerScadenza = '" & TextBox58.Text.Replace("'", "''") & "'"

                    GestioneDB.Aggiorna(stringa, Form1.PercorsoDatabase, "")
                    ' The remote delete runs before pulisciscadenze, because it reads the same
                    ' edit fields and skips entirely once TextBox30 is empty.
                    cancellascadenzainout()
                    pulisciscadenze()
                    Caricascadenze()


                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub cancellascadenzainout()
        Try
            Dim stringacon As String = Form1.stringacon
            Dim cn3 As New SqlConnection
            cn3.ConnectionString = stringacon
            Dim InOutID As String = Form1.InOutID

            ' Nothing is sent unless a cookie, an employee code and a description are all present.
            If InOutID = "" Or TextBox7.Text = "" Or TextBox30.Text = "" Then
            Else
                Dim sQuery As String = ""
                cn3.ConnectionString = stringacon
                cn3.Open()
                Try
                    Dim sCommand As New SqlCommand
                    ' The remote row is matched on the same field values, with the owner field
                    ' compared against EmailAlert. Errors are ignored silently.
                    sQuery = "delete from dbo.Scadenze where cookie = '" & InOutID & "' and code_id = '" & TextBox7.Text.Replace("'", "''") & "' and descrizionescadenza = '" & TextBox30.Text.Replace("'", "''") & "' and dataScadenza = '" & convertidata(DateTimePicker3.Value) & "' and categoriascadenza = '" & ComboBox18.Text.Replace("'", "''") & "' and emailAlert = '" & TextBox58.Text.Replace("'", "''") & "'"
                    sCommand = New SqlCommand(sQuery, cn3)
                    Dim Tot As Integer = sCommand.ExecuteNonQuery()
                Catch ex As Exception
                End Try
                cn3.Close()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DataGridView3_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView3.CellContentClick

    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        If MsgBox("Confermi l'operazione?", MsgBoxStyle.YesNo) = 6 Then
            Dim c As Integer
            Dim q As String = ""
            ' Each employee listed in DataGridView1 (ID in cell 0) gets Dimissione set to the same
            ' fixed date with one UPDATE per row, and afterwards aggiorna runs.
            For c = 0 To DataGridView1.RowCount - 1
                Dim a As Integer = CInt(DataGridView1.Rows(c).Cells(0).Value)
                q = "update dipendenti set Dimissione = date('2020-01-01') WHERE ID = " & a
                GestioneDB.Aggiorna(q, Form1.PercorsoDatabase, "")
            Next
            aggiorna()

        End If
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        If MsgBox("Confermi l'operazione?", MsgBoxStyle.YesNo) = 6 Then
            Dim q As String = ""
            ' There is no WHERE clause, so every Dipendenti row gets this fixed date, not only the
            ' rows shown in the grid.
            q = "update dipendenti set Dimissione = date('2030-12-31')"
            GestioneDB.Aggiorna(q, Form1.PercorsoDatabase, "")
            aggiorna()
        End If
    End Sub

    Private Sub DataGridView3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView3.Click
        Try
            ' Cells follow the Caricascadenze column order; the ID makes Aggiungi update this row.
            ' The dates come last, so a row without a Data still fills the other fields.
            TextBox30.Text = DataGridView3.SelectedRows(0).Cells(0).Value.ToString
            ComboBox18.Text = DataGridView3.SelectedRows(0).Cells(3).Value.ToString
            TextBox58.Text = DataGridView3.SelectedRows(0).Cells(4).Value.ToString
            TextBox57.Text = DataGridView3.SelectedRows(0).Cells(5).Value.ToString
            TextBox56.Text = DataGridView3.SelectedRows(0).Cells(6).Value.ToString
            ' A String is assigned to Value and converted implicitly. An empty cell or a date
            ' outside the picker's range throws, and the empty Catch ends the copy there.
            DateTimePicker3.Value = DataGridView3.SelectedRows(0).Cells(2).Value.ToString
            DateTimePicker6.Value = DataGridView3.SelectedRows(0).Cells(1).Value.ToString
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        ' Form95 refreshes ComboBox18 through categoriescadenze when it closes.
        Form95.Show()
    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        pulisciscadenze()
    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        ' Without the ID the selected deadline's fields make a new one: the user sets the new dates
        ' and Aggiungi inserts it, leaving the old one as it is.
        TextBox56.Text = ""
    End Sub

    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        ' The deadlines grid goes to SampleForm the same way Button5 sends the list.
        SampleForm.Show()
        ' The target grid is cleared of rows and columns first, so the row index added below
        ' always equals rowIndex.
        SampleForm.dataGridView.Rows.Clear()
        SampleForm.dataGridView.Columns.Clear()

        Dim columnIndex As Integer
        Dim rowIndex As Integer
        For columnIndex = 0 To DataGridView3.ColumnCount - 1
            ' Columns keep their names, header texts and widths, so a renamed header such as "Data
            ' Documento" carries over.
            SampleForm.dataGridView.Columns.Add(DataGridView3.Columns(columnIndex).Name, DataGridView3.Columns(columnIndex).HeaderText)
            SampleForm.dataGridView.Columns(columnIndex).Width = DataGridView3.Columns(columnIndex).Width
        Next columnIndex
        For rowIndex = 0 To DataGridView3.RowCount - 1
            SampleForm.dataGridView.Rows.Add(1)

            For columnIndex = 0 To DataGridView3.Rows(rowIndex).Cells.Count - 1
                ' Numeric cells get a comma turned into a dot, for example 12,5 becomes "12.5".
                ' Other cells get every semicolon replaced by an underscore.
                If IsNumeric(DataGridView3.Rows(rowIndex).Cells(columnIndex).Value) = True Then
                    SampleForm.dataGridView.Rows(rowIndex).Cells(columnIndex).Value = DataGridView3.Rows(rowIndex).Cells(columnIndex).Value.ToString.Replace(",", ".")
                Else
                    SampleForm.dataGridView.Rows(rowIndex).Cells(columnIndex).Value = DataGridView3.Rows(rowIndex).Cells(columnIndex).Value.ToString.Replace(";", "_")
                End If
            Next columnIndex

        Next rowIndex
        ' The header height is copied last, after all columns and rows exist.
        SampleForm.dataGridView.ColumnHeadersHeight = DataGridView3.ColumnHeadersHeight
    End Sub
End Class
