' Reads a per-installation option name from the first line of Op.txt in the application folder and
' adapts the main form to it. It relabels and shows the Opzionale menu items and other controls,
' and stores the chosen name in Opzione; some branches also set Tipo, MinutiDaTogliere, extramese
' or Noextra2. Missing SQLite tables are created through controlla and GestioneDB.Aggiorna. The
' stete.txt and DifPrec steps run before the option is read. Afterwards the code adjusts
' EsportaCommesse, GestioneOP and TabPage11 according to Opzione. Errors inside the Try are shown
' in a message box and skip the steps that follow.
Imports System.Data.SQLite

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The method only makes controls visible or changes their text, apart from the few that
    ''' specific branches hide. Nothing here hides an Opzionale item again, so calling it a second
    ''' time with a different option adds to what is already shown.
    ''' </summary>
    Public Sub ControllaOpzioni()
        ' Table checks and schema changes go through percorsodb, but the Qualifica and
        ' Straordinari queries in the welleromessina and welleromalta branches build their
        ' connection strings from PercorsoDatabase directly.
        Dim percorsodb As String = PercorsoDatabase

        ' Later branches that set Opzionale1's text overwrite "Esporta". For example, "Impianti"
        ' relabels it to "Impianti", while "zenrelor" only sets Visible and keeps "Esporta".
        If IO.File.Exists(Application.StartupPath & "\stete.txt") Then
            Opzionale1ToolStripMenuItem.Text = "Esporta"
            Opzionale1ToolStripMenuItem.Visible = True
            ' Every check in this method follows this pattern. When controlla returns True the
            ' CREATE is skipped; otherwise the statement runs through GestioneDB.Aggiorna with an
            ' empty third argument.
            If controlla("SELECT * FROM [Dove]", percorsodb) = True Then
                'non esegue l'istruzione successiva
            Else
                Dim istruzione As String = "CREATE TABLE [Dove] ([anno] INTEGER NOT NULL, [mese] INTEGER NOT NULL, [giorno] INTEGER NOT NULL, [Coddip] vARCHAR(10) NOT NULL, [Dispositivo] vARCHAR(10) NOT NULL);"
                GestioneDB.Aggiorna(istruzione, percorsodb, "")
            End If
        End If

        ' The DifPrec check runs for every option and sits outside the Try, so an exception here
        ' reaches the caller instead of the message box.
        If controlla("SELECT * FROM [DifPrec]", percorsodb) = True Then
            'non esegue l'istruzione successiva
        Else
            Dim istruzione As String = "CREATE TABLE [DifPrec] ([ID] INTEGER PRIMARY KEY AUTOINCREMENT NOT NULL, [Periodo] vARCHAR(6) NOT NULL, [Coddip] vARCHAR(10) NOT NULL, [Valore] Numeric);"
            GestioneDB.Aggiorna(istruzione, percorsodb, "")
        End If

        Try
            ' Appending "" leaves the startup path unchanged; Op.txt and Opv.txt are looked up in
            ' this folder.
            Dim cartella As String = Application.StartupPath & ""
            Dim letturaopzione As String = ""
            ' Only the first line is read. For an empty existing file ReadLine returns Nothing,
            ' which VB compares as an empty string, so no named branch matches and Opzione
            ' receives Nothing.
            If IO.File.Exists(cartella & "\Op.txt") = True Then
                Dim Leggi As New IO.StreamReader(cartella & "\Op.txt")
                letturaopzione = Leggi.ReadLine()
                Leggi.Close()
            Else
                ' A missing Op.txt is created with one empty line. letturaopzione stays "", so
                ' control falls to the final Else with Opzione = "", and TabPage11 is removed.
                Dim Leggi As New IO.StreamWriter(cartella & "\Op.txt")
                Leggi.WriteLine(letturaopzione)
                Leggi.Close()
            End If
            ' The option is the first line of Op.txt, compared exactly and case-sensitively with
            ' no trimming. "Britenix" and "britenix" are separate branches, and a value with a
            ' trailing space matches none of them, so it reaches the final Else branch and is
            ' stored in Opzione unchanged.
            If letturaopzione = "Impianti" Then
                ' This is the only branch that uses all five Opzionale items.
                Opzionale1ToolStripMenuItem.Text = "Impianti"
                Opzionale2ToolStripMenuItem.Text = "Modifica Elenco"
                Opzionale3ToolStripMenuItem.Text = "Visualizza Dettagli"
                Opzionale4ToolStripMenuItem.Text = "Stampa Totali"
                Opzionale5ToolStripMenuItem.Text = "Aggiorna Dati"
                Opzionale1ToolStripMenuItem.Visible = True
                Opzionale2ToolStripMenuItem.Visible = True
                Opzionale3ToolStripMenuItem.Visible = True
                Opzionale4ToolStripMenuItem.Visible = True
                Opzionale5ToolStripMenuItem.Visible = True

                Opzione = "Impianti"
                ' ImpiantiOrari holds one row per employee, plant and day (Giorno, Mese, Anno as
                ' 2-, 2- and 4-character text) with entry and exit times; ImpiantiTotali holds a
                ' monthly TotaleOre per employee and plant.
                If controlla("SELECT * FROM [ImpiantiOrari]", percorsodb) = True Then
                    'non esegue l'istruzione successiva
                Else
                    Dim istruzione As String = "CREATE TABLE [ImpiantiOrari] ([ID] INTEGER PRIMARY KEY AUTOINCREMENT NOT NULL, [Impianto] vARCHAR(3) NOT NULL, [CodDip] vARCHAR(10) NOT NULL, [Nome] vARCHAR(30) NULL, [Giorno] vARCHAR(2) NOT NULL, [Mese] vARCHAR(2) NOT NULL, [Anno] vARCHAR(4) NOT NULL, [entrata] vARCHAR(4) NULL, [uscita] vARCHAR(4) NULL, [OreLavorate] vARCHAR(4) NULL);"
                    GestioneDB.Aggiorna(istruzione, percorsodb, "")
                End If

                If controlla("SELECT * FROM [ImpiantiTotali]", percorsodb) = True Then
                    'non esegue l'istruzione successiva
                Else
                    Dim istruzione As String = "CREATE TABLE [ImpiantiTotali] ([ID] INTEGER PRIMARY KEY AUTOINCREMENT NOT NULL, [Impianto] vARCHAR(3) NOT NULL, [CodDip] vARCHAR(10) NOT NULL, [Nome] vARCHAR(30) NULL, [Mese] vARCHAR(2) NOT NULL, [Anno] vARCHAR(4) NOT NULL, [TotaleOre] vARCHAR(5) NULL);"
                    GestioneDB.Aggiorna(istruzione, percorsodb, "")
                End If

            ElseIf letturaopzione = "MelvoNix" Then
                ' MelvoNix, TalsaRia, melsator, weltedor and skill all get the same set: Label8,
                ' TextBox1, CheckBox1 and two export items on Opzionale1 and Opzionale2.
                Opzione = "MelvoNix"
                Label8.Visible = True
                TextBox1.Visible = True
                CheckBox1.Visible = True
                Opzionale1ToolStripMenuItem.Text = "Esportazione Dati"
                Opzionale2ToolStripMenuItem.Text = "Esporta mese selezionato"
                Opzionale1ToolStripMenuItem.Visible = True
                Opzionale2ToolStripMenuItem.Visible = True
            ElseIf letturaopzione = "TalsaRia" Or letturaopzione = "rallatra" Then
                Opzione = "TalsaRia"
                Label8.Visible = True
                TextBox1.Visible = True
                CheckBox1.Visible = True
                Opzionale1ToolStripMenuItem.Text = "Esportazione Dati"
                Opzionale2ToolStripMenuItem.Text = "Esporta mese selezionato"
                Opzionale1ToolStripMenuItem.Visible = True
                Opzionale2ToolStripMenuItem.Visible = True
            ElseIf letturaopzione = "dalbetra" Then
                ' The stored option differs from the file value. Code that tests Opzione must
                ' compare against "swiss", not "dalbetra".
                Opzione = "swiss"
            ElseIf letturaopzione = "milavo" Then
                Opzione = "milavo"
            ElseIf letturaopzione = "Lorrovia" Then
                Opzione = "Lorrovia"
            ElseIf letturaopzione = "telvatra" Then
                Opzione = "telvatra"
                ' telvatra shows three employee-cost items on Opzionale1 to Opzionale3.
                Opzionale1ToolStripMenuItem.Text = "Costi Dipendente"
                Opzionale1ToolStripMenuItem.Visible = True
                Opzionale2ToolStripMenuItem.Text = "Dati Costi Dipendente"
                Opzionale2ToolStripMenuItem.Visible = True
                Opzionale3ToolStripMenuItem.Text = "Riepilogo Costi Dipendente"
                Opzionale3ToolStripMenuItem.Visible = True
            ElseIf letturaopzione = "Britenix" Then
                ' Only the capitalised "Britenix" sets MinutiDaTogliere. The lowercase "britenix"
                ' branch leaves it at its previous value, which is 0 unless it was set elsewhere.
                MinutiDaTogliere = 30
                Opzione = "Britenix"
                Opzionale1ToolStripMenuItem.Text = "Opzioni Aggiuntive"
                Opzionale2ToolStripMenuItem.Text = "Ritardi"
                Opzionale3ToolStripMenuItem.Text = "Esportazione Personalizzata"
                Opzionale1ToolStripMenuItem.Visible = True
                Opzionale2ToolStripMenuItem.Visible = True
                Opzionale3ToolStripMenuItem.Visible = True
            ElseIf letturaopzione = "britenix" Then
                ' Same menu as "Britenix", but Opzione keeps the lowercase spelling, and the
                ' capitalised name elsewhere will not match it.
                Opzione = "britenix"
                Opzionale1ToolStripMenuItem.Text = "Opzioni Aggiuntive"
                Opzionale2ToolStripMenuItem.Text = "Ritardi"
                Opzionale3ToolStripMenuItem.Text = "Esportazione Personalizzata"
                Opzionale1ToolStripMenuItem.Visible = True
                Opzionale2ToolStripMenuItem.Visible = True
                Opzionale3ToolStripMenuItem.Visible = True
            ElseIf letturaopzione = "Jalvizo" Or letturaopzione = "JalvizoIS" Then
                ' This branch sets Tipo but never assigns Opzione, so Opzione keeps whatever value
                ' it held before this call. Checks further down that test Opzione therefore never
                ' see "Jalvizo" or "JalvizoIS".
                Tipo = letturaopzione
                ' stete.txt is tested again here. When it exists, only the "Esporta" item is kept,
                ' as already set before the Try; otherwise the causali menus, logo and link are
                ' shown.
                If IO.File.Exists(Application.StartupPath & "\stete.txt") Then
                    Opzionale1ToolStripMenuItem.Text = "Esporta"
                    Opzionale1ToolStripMenuItem.Visible = True
                Else
                    Label8.Visible = True
                    TextBox1.Visible = True
                    Opzionale1ToolStripMenuItem.Text = "Causali"
                    Opzionale2ToolStripMenuItem.Text = "Crea/Modifica Causali"
                    Opzionale3ToolStripMenuItem.Text = "Visualizza Dettaglio Causali"
                    Opzionale1ToolStripMenuItem.Visible = True
                    Opzionale2ToolStripMenuItem.Visible = True
                    Opzionale3ToolStripMenuItem.Visible = True

                    Label8.Visible = True
                    TextBox1.Visible = True
                    ' Images are tried in order: med_chirurgia.bmp, then med_chirurgia.jpg, then
                    ' logo.jpg. PictureBox1 is shown even when none of them exists.
                    If IO.File.Exists(Application.StartupPath & "\med_chirurgia.bmp") Then
                        PictureBox1.ImageLocation = Application.StartupPath & "\med_chirurgia.bmp"
                    ElseIf IO.File.Exists(Application.StartupPath & "\med_chirurgia.jpg") Then
                        PictureBox1.ImageLocation = Application.StartupPath & "\med_chirurgia.jpg"
                    ElseIf IO.File.Exists(Application.StartupPath & "\logo.jpg") Then
                        PictureBox1.ImageLocation = Application.StartupPath & "\logo.jpg"
                    End If
                    PictureBox1.Visible = True

                    LinkLabel2.Visible = True
                    PictureBox2.Visible = False
                End If
                ' Causali and StoricoCausali are checked for both Jalvizo values, whether or not
                ' stete.txt exists.
                If controlla("SELECT * FROM [Causali]", percorsodb) = True Then
                    'non esegue l'istruzione successiva
                Else
                    Dim istruzione As String = "CREATE TABLE [Causali] ([Codice] vARCHAR(6) NOT NULL, [Descrizione] vARCHAR(30) NOT NULL, [Segno] vARCHAR(1) NOT NULL);"
                    GestioneDB.Aggiorna(istruzione, percorsodb, "")
                End If
                If controlla("SELECT * FROM [StoricoCausali]", percorsodb) = True Then
                    'non esegue l'istruzione successiva
                Else
                    Dim istruzione As String = "CREATE TABLE [StoricoCausali] ([ID] INTEGER PRIMARY KEY AUTOINCREMENT NOT NULL, [Codice] vARCHAR(6) NOT NULL, [Coddip] vARCHAR(10) NOT NULL, [Data] vARCHAR(10) NOT NULL, [Uscita] vARCHAR(10) NULL, [Rientro] vARCHAR(10) NULL);"
                    GestioneDB.Aggiorna(istruzione, percorsodb, "")
                End If

                ' This repeats the DifPrec check already made before the Try.
                If controlla("SELECT * FROM [DifPrec]", percorsodb) = True Then
                    'non esegue l'istruzione successiva
                Else
                    Dim istruzione As String = "CREATE TABLE [DifPrec] ([ID] INTEGER PRIMARY KEY AUTOINCREMENT NOT NULL, [Periodo] vARCHAR(6) NOT NULL, [Coddip] vARCHAR(10) NOT NULL, [Valore] Numeric);"
                    GestioneDB.Aggiorna(istruzione, percorsodb, "")
                End If

            ElseIf letturaopzione = "capaci" Then
                ' capaci relabels and shows four items, Opzionale1 to Opzionale4.
                Opzionale1ToolStripMenuItem.Text = "Funzioni Personalizzate"
                Opzionale1ToolStripMenuItem.Visible = True
                Opzionale2ToolStripMenuItem.Text = "Gestione Ore Compensate"
                Opzionale2ToolStripMenuItem.Visible = True
                Opzionale3ToolStripMenuItem.Text = "Sbilancio Mensile"
                Opzionale3ToolStripMenuItem.Visible = True
                Opzionale4ToolStripMenuItem.Text = "Assenze da giustificare"
                Opzionale4ToolStripMenuItem.Visible = True

                Opzione = "capaci"


            ElseIf letturaopzione = "obdato" Then
                Opzione = "obdato"
            ElseIf letturaopzione = "welleromessina" Then
                Opzione = "welleromessina"
                Opzionale1ToolStripMenuItem.Text = "Report assenze"
                Opzionale1ToolStripMenuItem.Visible = True
                ' welleromessina hides AggiornaDaElencoInOut, Button14 and Button13 and shows
                ' Button20 in their place.
                AggiornaDaElencoInOutToolStripMenuItem.Visible = False
                Button14.Visible = False
                Button13.Visible = False
                Button20.Visible = True

                Try
                    ' These AssenzeGiorni rows are deleted every time this option is loaded. The
                    ' delete has its own Try, so a failure is ignored and the overtime seeding
                    ' below still runs.
                    Dim istruzione As String = "DELETE FROM AssenzeGiorni WHERE Causale = 'Non assunto' or Causale = 'Dimissioni'"
                    GestioneDB.Aggiorna(istruzione, percorsodb, "")
                Catch ex As Exception
                    'non dovrebbe trovare straordinari
                End Try

                Try
                    Dim str As String = ""
                    ' The seeding reads every Qualifica row and uses its column at index 1 as the
                    ' qualifica. lae and laep are parallel: index i pairs a description with its
                    ' percentage. With 3 qualifiche the loop runs 12 SELECTs and inserts only the
                    ' missing pairs, so repeat calls add nothing new.
                    str = "SELECT * FROM Qualifica"
                    Dim connessione As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & PercorsoDatabase)
                    Dim adattatore As New SQLiteDataAdapter(str, connessione)
                    Dim ds As New DataSet
                    adattatore.Fill(ds)

                    Dim rigadipendente, rigaex As Integer
                    Dim lae(3) As String
                    lae(0) = "Straordinario 10%"
                    lae(1) = "Straordinario 25%"
                    lae(2) = "Straordinario 30%"
                    lae(3) = "Straordinario 50%"
                    Dim laep(3) As String
                    laep(0) = "10"
                    laep(1) = "25"
                    laep(2) = "30"
                    laep(3) = "50"

                    For rigadipendente = 0 To (ds.Tables(0).Rows.Count - 1)
                        For rigaex = 0 To 3
                            Dim str1 As String = ""
                            ' Doubling single quotes keeps the value inside the SQL literal: a
                            ' qualifica D'Arco is written as 'D''Arco'. The lae strings contain no
                            ' quotes.
                            str1 = "SELECT * FROM Straordinari where qualifica = '" & ds.Tables(0).Rows(rigadipendente).Item(1).ToString.Replace("'", "''") & "' and Descrizione = '" & lae(rigaex) & "'"
                            Dim connessione1 As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & PercorsoDatabase)
                            Dim adattatore1 As New SQLiteDataAdapter(str1, connessione1)
                            Dim ds1 As New DataSet
                            adattatore1.Fill(ds1)
                            If ds1.Tables(0).Rows.Count = 0 Then
                                ' For rigaex = 2 this inserts Descrizione "Straordinario 30%" with
                                ' Maggiorazione "30" as text, and TipoOre is always
                                ' 'straordinario'.
                                str1 = "INSERT INTO straordinari (Descrizione, Maggiorazione, TipoOre, Qualifica) VALUES ('" & lae(rigaex) & "', '" & laep(rigaex) & "', 'straordinario', '" & ds.Tables(0).Rows(rigadipendente).Item(1).ToString.Replace("'", "''") & "')"
                                GestioneDB.Aggiorna(str1, percorsodb, "")
                            End If
                        Next
                    Next
                Catch ex As Exception
                    'non dovrebbe trovare straordinari
                End Try
            ElseIf letturaopzione = "welleromalta" Then
                Opzione = "welleromalta"
                ' welleromalta shows the two commesse menu items.
                GiustificativiCommesseToolStripMenuItem.Visible = True
                InserimentoCommesseToolStripMenuItem.Visible = True

                Try
                    Dim str As String = ""
                    str = "SELECT * FROM Qualifica"
                    Dim connessione As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & PercorsoDatabase)
                    Dim adattatore As New SQLiteDataAdapter(str, connessione)
                    Dim ds As New DataSet
                    adattatore.Fill(ds)

                    Dim rigadipendente, rigaex As Integer
                    ' Only two descriptions are used, paired "Straordinario x 1.5" with "50" and
                    ' "Straordinario x 2" with "100". The inner loop runs 0 To 1, so only laep(0)
                    ' and laep(1) are read.
                    Dim lae(1) As String
                    lae(0) = "Straordinario x 1.5"
                    lae(1) = "Straordinario x 2"
                    Dim laep(3) As String
                    laep(0) = "50"
                    laep(1) = "100"

                    For rigadipendente = 0 To (ds.Tables(0).Rows.Count - 1)
                        For rigaex = 0 To 1
                            Dim str1 As String = ""
                            str1 = "SELECT * FROM Straordinari where qualifica = '" & ds.Tables(0).Rows(rigadipendente).Item(1).ToString.Replace("'", "''") & "' and Descrizione = '" & lae(rigaex) & "'"
                            Dim connessione1 As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & PercorsoDatabase)
                            Dim adattatore1 As New SQLiteDataAdapter(str1, connessione1)
                            Dim ds1 As New DataSet
                            adattatore1.Fill(ds1)
                            If ds1.Tables(0).Rows.Count = 0 Then
                                str1 = "INSERT INTO straordinari (Descrizione, Maggiorazione, TipoOre, Qualifica) VALUES ('" & lae(rigaex) & "', '" & laep(rigaex) & "', 'straordinario', '" & ds.Tables(0).Rows(rigadipendente).Item(1).ToString.Replace("'", "''") & "')"
                                GestioneDB.Aggiorna(str1, percorsodb, "")
                            End If
                        Next
                    Next
                Catch ex As Exception
                    'non dovrebbe trovare straordinari
                End Try


            ElseIf letturaopzione = "valnevia" Then
                ' valnevia shows three labels, three text boxes and Button16 and Button17. valtato
                ' shows the same labels and boxes but not the buttons.
                GestioneCommesseValneviaToolStripMenuItem.Visible = True
                Opzione = "valnevia"
                Label22.Visible = True
                Label25.Visible = True
                Label26.Visible = True
                TextBox4.Visible = True
                TextBox7.Visible = True
                TextBox12.Visible = True
                Button16.Visible = True
                Button17.Visible = True
            ElseIf letturaopzione = "costa" Then
                Opzione = "costa"
                ' costa reuses Opzionale1 for deleting a month's data.
                Opzionale1ToolStripMenuItem.Visible = True
                Opzionale1ToolStripMenuItem.Text = "Cancella Dati Mese"

            ElseIf letturaopzione = "zenrelor" Then
                Opzione = "zenrelor"
                ' Opzionale1 is made visible without new text, so it shows "Esporta" when
                ' stete.txt exists and otherwise whatever text it already had.
                Opzionale1ToolStripMenuItem.Visible = True
                Opzionale3ToolStripMenuItem.Text = "Dati divisi per sede"
                Opzionale3ToolStripMenuItem.Visible = True

            ElseIf letturaopzione = "lordevio" Then
                Opzione = "lordevio"
                ' If lordevio.jpg is absent, PictureBox1 is still shown without a new
                ' ImageLocation.
                If IO.File.Exists(Application.StartupPath & "\lordevio.jpg") Then
                    PictureBox1.ImageLocation = Application.StartupPath & "\lordevio.jpg"
                End If
                PictureBox1.Visible = True

                LinkLabel2.Visible = True
                PictureBox2.Visible = False

                ' lordevio gets the same first two items as capaci, without the third and fourth.
                Opzionale1ToolStripMenuItem.Text = "Funzioni Personalizzate"
                Opzionale1ToolStripMenuItem.Visible = True
                Opzionale2ToolStripMenuItem.Text = "Gestione Ore Compensate"
                Opzionale2ToolStripMenuItem.Visible = True

            ElseIf letturaopzione = "melsator" Then
                Opzione = "melsator"
                Label8.Visible = True
                TextBox1.Visible = True
                CheckBox1.Visible = True
                Opzionale1ToolStripMenuItem.Text = "Esportazione Dati"
                Opzionale2ToolStripMenuItem.Text = "Esporta mese selezionato"
                Opzionale1ToolStripMenuItem.Visible = True
                Opzionale2ToolStripMenuItem.Visible = True

            ElseIf letturaopzione = "weltedor" Then
                Opzione = "weltedor"
                Label8.Visible = True
                TextBox1.Visible = True
                CheckBox1.Visible = True
                Opzionale1ToolStripMenuItem.Text = "Esportazione Dati"
                Opzionale2ToolStripMenuItem.Text = "Esporta mese selezionato"
                Opzionale1ToolStripMenuItem.Visible = True
                Opzionale2ToolStripMenuItem.Visible = True
            ElseIf letturaopzione = "ralritro" Then
                ' ralritro sets extramese without the other flags.
                Opzione = "ralritro"
                ' Only this option sets extramese; "valtato" also sets it, together with Noextra2.
                extramese = True
            ElseIf letturaopzione = "skill" Then
                Opzione = "skill"
                Label8.Visible = True
                TextBox1.Visible = True
                CheckBox1.Visible = True
                Opzionale1ToolStripMenuItem.Text = "Esportazione Dati"
                Opzionale2ToolStripMenuItem.Text = "Esporta mese selezionato"
                Opzionale1ToolStripMenuItem.Visible = True
                Opzionale2ToolStripMenuItem.Visible = True
            ElseIf letturaopzione = "valtato" Then
                Opzione = "valtato"
                ' valtato is the only branch here that sets Noextra2.
                Noextra2 = True
                extramese = True
                Label22.Visible = True
                Label25.Visible = True
                Label26.Visible = True
                TextBox4.Visible = True
                TextBox7.Visible = True
                TextBox12.Visible = True
            ElseIf letturaopzione = "valnora" Then
                Opzione = "valnora"
            ElseIf letturaopzione = "gardario" Then
                Opzione = "gardario"
                Label8.Visible = True
                TextBox1.Visible = True
                CheckBox1.Visible = True
                Opzionale1ToolStripMenuItem.Text = "Esportazione Dati"
                ' gardario puts the second export item on Opzionale3 and leaves Opzionale2
                ' untouched.
                Opzionale3ToolStripMenuItem.Text = "Esporta mese selezionato"
                Opzionale1ToolStripMenuItem.Visible = True
                Opzionale3ToolStripMenuItem.Visible = True
            ElseIf letturaopzione = "zalrazo" Then
                Opzione = "zalrazo"
                ' zalrazo gets the two export items without Label8, TextBox1 and CheckBox1.
                Opzionale1ToolStripMenuItem.Text = "Esportazione Dati"
                Opzionale2ToolStripMenuItem.Text = "Esporta mese selezionato"
                Opzionale1ToolStripMenuItem.Visible = True
                Opzionale2ToolStripMenuItem.Visible = True
            ElseIf letturaopzione = "talravo" Then
                Opzione = "talravo"
            ElseIf letturaopzione = "melnovo" Then
                Opzione = "melnovo"

            ElseIf letturaopzione = "dradavex" Then
                Opzione = "dradavex"
                Opzionale1ToolStripMenuItem.Text = "Esportazione Dati"
                Opzionale2ToolStripMenuItem.Text = "Esporta mese selezionato"
                Opzionale1ToolStripMenuItem.Visible = True
                Opzionale2ToolStripMenuItem.Visible = True
            ElseIf letturaopzione = "prinenex" Then
                Opzione = "prinenex"
                ' prinenex shows a single item on Opzionale1.
                Opzionale1ToolStripMenuItem.Text = "Tabella Orari"
                Opzionale1ToolStripMenuItem.Visible = True

            ElseIf letturaopzione = "dorlelia" Then
                Opzione = "dorlelia"
            ElseIf letturaopzione = "welrono" Then

                Opzione = "welrono"
                ' The welrono table stores anno and mese as 6-character text, not integers as in
                ' Dove.
                BancaoreMenu.Visible = True
                ' This option and "dordanix" share the CompensazioneWelrono table.
                If controlla("SELECT * FROM [CompensazioneWelrono]", percorsodb) = True Then
                    'non esegue l'istruzione successiva
                Else
                    Dim istruzione As String = "CREATE TABLE [CompensazioneWelrono] ([ID] INTEGER PRIMARY KEY AUTOINCREMENT NOT NULL, [anno] vARCHAR(6) NOT NULL, [mese] vARCHAR(6) NOT NULL,  [Coddip] vARCHAR(10) NOT NULL, [CompensazioneSospesa] vARCHAR(10) NOT NULL);"
                    GestioneDB.Aggiorna(istruzione, percorsodb, "")
                End If

            ElseIf letturaopzione = "dordanix" Then
                Opzione = "dordanix"
                BancaoreMenu.Visible = True
                ' The table name is shared with "welrono", so switching between the two options
                ' reuses the same rows.
                If controlla("SELECT * FROM [CompensazioneWelrono]", percorsodb) = True Then
                    'non esegue l'istruzione successiva
                Else
                    Dim istruzione As String = "CREATE TABLE [CompensazioneWelrono] ([ID] INTEGER PRIMARY KEY AUTOINCREMENT NOT NULL, [anno] vARCHAR(6) NOT NULL, [mese] vARCHAR(6) NOT NULL,  [Coddip] vARCHAR(10) NOT NULL, [CompensazioneSospesa] vARCHAR(10) NOT NULL);"
                    GestioneDB.Aggiorna(istruzione, percorsodb, "")
                End If
            ElseIf letturaopzione = "galdano" Then
                Opzione = "galdano"
            ElseIf letturaopzione = "elrotix" Then
                Opzione = "elrotix"
            ElseIf letturaopzione = "fenvovex" Then
                Opzione = "fenvovex"
            ElseIf letturaopzione = "renberix" Then
                Opzione = "renberix"
                ' renberix is the only option that keeps TabPage11, as checked after this chain.
                Opzionale1ToolStripMenuItem.Text = "Mostra Dettaglio Ore"
                Opzionale1ToolStripMenuItem.Visible = True
            Else
                ' Any unlisted value, including "" from a freshly created Op.txt, is stored as
                ' read and changes no controls.
                Opzione = letturaopzione
            End If


            ' This tests Opzione, not the file value, so only the stored names listed here hide
            ' the menu. Both spellings of britenix are listed because the comparison is
            ' case-sensitive.
            If Opzione = "weltedor" Or Opzione = "melsator" Or Opzione = "Britenix" Or Opzione = "britenix" Or Opzione = "skill" Or Opzione = "gardario" Or Opzione = "zalrazo" Then
                ' This step only hides the menu item; no option makes it visible here.
                EsportaCommesseToolStripMenuItem.Visible = False
            End If


            ' Only the presence of Opv.txt matters; its content is not read.
            If IO.File.Exists(cartella & "\Opv.txt") = True Then
                GestioneOPToolStripMenuItem.Visible = True
            End If

            ' TabPage11 is kept only for "renberix"; for every other option it is removed from
            ' TabControl1.
            If Opzione <> "renberix" Then
                ' This runs last inside the Try, so an exception earlier in the option handling
                ' skips it and the tab stays.
                TabControl1.TabPages.Remove(TabPage11)
            End If
        Catch ex As Exception
            ' The message shows the full exception text. Nothing after the failing statement in
            ' the Try runs, so the Opv.txt and TabPage11 steps may not run.
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
