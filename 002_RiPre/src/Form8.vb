' Loads the form's settings and fills its lookup combo boxes. aggiornaGlobali reads one
' backslash-separated line from Impostazioni.txt into the settings fields, then loads ComboBox4,
' ComboBox2 and ComboBox18 through categoriescadenze, each from its own query on
' Form1.PercorsoDatabase. The query step runs only if the settings line parses without error,
' because a failure in that step leaves the method. A failure in any single query is ignored, and
' that box stays empty or partly filled.
Imports System.IO
Imports System.Data.SQLite
Partial Public Class Form8
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents TextBox40 As System.Windows.Forms.TextBox
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents TextBox39 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox38 As System.Windows.Forms.TextBox
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents TextBox37 As System.Windows.Forms.TextBox
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents TextBox49 As System.Windows.Forms.TextBox
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents TextBox50 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox51 As System.Windows.Forms.TextBox
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents TextBox47 As System.Windows.Forms.TextBox
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents TextBox46 As System.Windows.Forms.TextBox
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents TextBox45 As System.Windows.Forms.TextBox
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents TextBox44 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox48 As System.Windows.Forms.TextBox
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents TextBox55 As System.Windows.Forms.TextBox
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents TextBox54 As System.Windows.Forms.TextBox
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents TextBox53 As System.Windows.Forms.TextBox
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents TextBox52 As System.Windows.Forms.TextBox
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker4 As System.Windows.Forms.DateTimePicker
    Friend WithEvents ComboBox17 As System.Windows.Forms.ComboBox
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents ComboBox15 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox57 As System.Windows.Forms.TextBox
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents TextBox58 As System.Windows.Forms.TextBox
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents ComboBox18 As System.Windows.Forms.ComboBox
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents DateTimePicker5 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker6 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker8 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker7 As System.Windows.Forms.DateTimePicker
    Friend WithEvents TextBox56 As System.Windows.Forms.TextBox
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents ComboBox19 As System.Windows.Forms.ComboBox
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents TextBox59 As System.Windows.Forms.TextBox
    Friend WithEvents Button18 As System.Windows.Forms.Button

    ' Settings read by aggiornaGlobali from Impostazioni.txt.
    Friend FrazioneOraria As Integer
    Friend TolleranzaRitardo As Integer
    Friend CodiceUtentePred As Integer
    Friend PIVAPredefinita As String
    Friend CodiceOrario As Integer
    Friend PercorsoDB As String
    Friend PercorsoStampe As String
    ' The employee list as loaded and its filtered view on DataGridView1.
    Friend Table As DataTable
    Friend dv As DataView
    ' Weekday and Saturday hours of the chosen job order (valnevia).
    Friend oreordinariecommesse As String
    Friend oresabatocommesse As String
    ' Set when a save changed the employee list.
    Friend elencomodificato As Boolean

    ''' <summary>
    ''' Needs Impostazioni.txt beside the executable. An empty file, a line with fewer than seven
    ''' fields, or a non-numeric value in field 0, 1, 2 or 4 throws. The Finally block still closes
    ''' the reader, but the exception then leaves the method before any combo box is filled.
    ''' </summary>
    Sub aggiornaGlobali()
        Dim objReader As New System.IO.StreamReader(System.Windows.Forms.Application.StartupPath & "\Impostazioni.txt")
        Dim sLine As String
        Try
        sLine = objReader.ReadLine()

        ' Field order sets the meaning of each value. For example, in "15\5\1\…", field 0 (15)
        ' goes to FrazioneOraria, field 1 (5) to TolleranzaRitardo and field 2 (1) to
        ' CodiceUtentePred.
        Dim impostazioni() As String = sLine.Split("\")
        FrazioneOraria = CInt(impostazioni(0))
        TolleranzaRitardo = CInt(impostazioni(1))
        CodiceUtentePred = CInt(impostazioni(2))
        PIVAPredefinita = impostazioni(3)
        CodiceOrario = CInt(impostazioni(4))
        ' The queries below read from Form1.PercorsoDatabase, not from this value.
        PercorsoDB = impostazioni(5)
        PercorsoStampe = impostazioni(6)

        sLine = objReader.ReadLine()
        Finally
        objReader.Close()
        End Try
        ' The box is cleared before the query so that repeated calls do not pile up duplicate
        ' entries.
        ComboBox4.Items.Clear()
        Try
            Dim ott As New DataSet
            Dim select_query As String = "SELECT Descrizione FROM OrariMensili order by Descrizione"
            ott = GestioneDB.Seleziona(select_query, Form1.PercorsoDatabase, "")
            Dim i As Int16
            Dim descrizionePrecedente As String = ""


            ' Rows arrive sorted by Descrizione, so equal descriptions sit next to each other.
            ' Comparing each row only with the one before is enough to add each description once.
            ' For example, rows A, A, B add A and then B.
            For i = 0 To (ott.Tables(0).Rows.Count() - 1)
                If ott.Tables(0).Rows(i).Item(0) <> descrizionePrecedente Then
                    descrizionePrecedente = ott.Tables(0).Rows(i).Item(0)

                    ComboBox4.Items.Add(descrizionePrecedente)
                End If
            Next
        Catch ex As Exception

        End Try

        Try
            Dim dameDati As New DataSet
            ' Descriptions are added in ascending order without removing duplicates, so a repeated
            ' Descrizione appears more than once.
            dameDati = GestioneDB.Seleziona("Select Descrizione from LivelliAlfanumerici order by descrizione asc", Form1.PercorsoDatabase, "")
            ComboBox2.Items.Clear()

            For i = 0 To dameDati.Tables(0).Rows.Count - 1
                ComboBox2.Items.Add(dameDati.Tables(0).Rows(i).Item(0).ToString)
            Next
        Catch ex As Exception

        End Try
        ' Runs whether or not the two queries above succeeded, because their errors are caught
        ' locally.
        categoriescadenze()



    End Sub

    ''' <summary>
    ''' Can also be called on its own to reload the categories after the table changes, since it
    ''' clears ComboBox18 first.
    ''' </summary>
    Sub categoriescadenze()
        Try
            Dim dameDati As New DataSet
            dameDati = GestioneDB.Seleziona("Select * from CategorieScadenze order by categoria asc", Form1.PercorsoDatabase, "")
            ComboBox18.Items.Clear()

            For i = 0 To dameDati.Tables(0).Rows.Count - 1
                ' Takes the second column of each row by position, because the query selects all
                ' columns. A change in the column order of CategorieScadenze changes what is shown
                ' here.
                ComboBox18.Items.Add(dameDati.Tables(0).Rows(i).Item(1).ToString)
            Next
        Catch ex As Exception

        End Try
    End Sub

End Class
