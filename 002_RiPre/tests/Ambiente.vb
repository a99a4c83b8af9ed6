Imports System.Globalization
Imports System.Reflection
Imports System.Threading

''' <summary>
''' A fresh folder and database for each test, with the program's Italian culture. Message boxes
''' the program shows are recorded in Messaggi and answered with Risposta (OK where that is the
''' only button), so a test never waits on one.
''' </summary>
Public Class Ambiente
    Implements IDisposable

    Public ReadOnly Cartella As String
    Public ReadOnly Database As String
    Public ReadOnly Messaggi As New List(Of String)
    Public Risposta As DialogResult = DialogResult.Yes
    ' When set, answers each message by its text instead of Risposta.
    Public Rispondi As Func(Of String, DialogResult)
    Private WithEvents Guardia As New System.Windows.Forms.Timer With {.Interval = 50, .Enabled = True}

    Public Sub New()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        Cartella = Path.Combine(Path.GetTempPath(), "ripre-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Cartella)
        Database = Path.Combine(Cartella, "Presenze.s3db")
        RiPre.GestioneDB.Aggiorna(File.ReadAllText(Path.Combine(Application.StartupPath, "Presenze.sql")), Database)
        RiPre.My.MyProject.Forms.Form1.PercorsoDatabase = Database
    End Sub

    ''' <summary>
    ''' The main window, shown: its Load runs the start-up upgrade on the test database.
    ''' </summary>
    Public Function Principale() As RiPre.Form1
        Dim finestra = RiPre.My.MyProject.Forms.Form1
        finestra.Show()
        Application.DoEvents()
        Return finestra
    End Function

    Public Function Righe(ByVal sql As String) As DataRowCollection
        Return RiPre.GestioneDB.Seleziona(sql, Database).Tables(0).Rows
    End Function

    Public Sub Esegui(ByVal sql As String)
        RiPre.GestioneDB.Aggiorna(sql, Database)
    End Sub

    Private Sub Guardia_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Guardia.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            Dim testo = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
            If testo IsNot Nothing AndAlso f.Visible Then
                Messaggi.Add(CStr(testo.GetValue(f)))
                Dim pulsanti = CType(f.GetType().GetField("msgbox_buttons", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f), MessageBoxButtons)
                f.DialogResult = If(pulsanti = MessageBoxButtons.OK, DialogResult.OK, If(Rispondi Is Nothing, Risposta, Rispondi(Messaggi.Last())))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Answers the next file or folder dialog the program opens with this path, as a user choosing
    ''' it and pressing Open/OK. Paths given in turn answer the dialogs in turn.
    ''' </summary>
    Public Sub Scegli(ByVal percorso As String)
        Percorsi.Enqueue(percorso)
        GuardiaDialoghi.Enabled = True
    End Sub

    Private ReadOnly Percorsi As New Queue(Of String)
    Private WithEvents GuardiaDialoghi As New System.Windows.Forms.Timer With {.Interval = 50}

    Private Sub GuardiaDialoghi_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles GuardiaDialoghi.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            Dim campo = f.GetType().GetField("owner", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly)
            If campo Is Nothing OrElse Not f.Visible OrElse Percorsi.Count = 0 Then Continue For
            Dim dialogo = campo.GetValue(f)
            If TypeOf dialogo Is FileDialog Then
                ' Mono's dialog takes the name typed in its box when Open is pressed.
                CType(GetType(FileDialog).GetField("fileNameComboBox", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(dialogo), ComboBox).Text = Percorsi.Dequeue()
                CType(GetType(FileDialog).GetField("openSaveButton", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(dialogo), Button).PerformClick()
            ElseIf TypeOf dialogo Is FolderBrowserDialog Then
                CType(dialogo, FolderBrowserDialog).SelectedPath = Percorsi.Dequeue()
                f.DialogResult = DialogResult.OK
            End If
        Next
        If Percorsi.Count = 0 Then GuardiaDialoghi.Enabled = False
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Guardia.Dispose()
        ' Every window the test opened is disposed now, the main window last: one left to the
        ' finalizers at the runner's exit would be disposed after the graphics are gone.
        Dim finestre = RiPre.My.MyProject.Forms
        For Each campo In finestre.GetType().GetFields().Where(Function(c) GetType(Form).IsAssignableFrom(c.FieldType)).OrderBy(Function(c) c.FieldType Is GetType(RiPre.Form1))
            Dim finestra = CType(campo.GetValue(finestre), Form)
            If finestra IsNot Nothing Then
                finestra.Dispose()
                campo.SetValue(finestre, Nothing)
            End If
        Next
        Try
            Directory.Delete(Cartella, True)
        Catch ex As IOException
        End Try
    End Sub

End Class
