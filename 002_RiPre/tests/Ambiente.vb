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
                f.DialogResult = If(pulsanti = MessageBoxButtons.OK, DialogResult.OK, Risposta)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Guardia.Dispose()
        RiPre.My.MyProject.Forms.Form1 = Nothing
        Try
            Directory.Delete(Cartella, True)
        Catch ex As IOException
        End Try
    End Sub

End Class
