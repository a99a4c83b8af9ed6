''' <summary>
''' Customer-option windows, part 1 (Impianti, Jalvizo, commesse, Form8's pick modes): the main
''' window started with an option in Op.txt on the test database, with company "Alfa" (IT1)
''' chosen and March 2024 selected; its employees Rossi Mario (ID 1, clock code 100001) and Verdi
''' Luca (ID 2, clock code 100002).
''' </summary>
Module OpzioniParte1

    Private ReadOnly FileOpzione As String = Path.Combine(Application.StartupPath, "Op.txt")

    Function Avvia(ByVal amb As Ambiente, ByVal opzione As String) As RiPre.Form1
        File.WriteAllText(FileOpzione, opzione & vbCrLf)
        amb.Esegui("INSERT INTO Aziende (PartitaIva, Denominazione) VALUES ('IT1', 'Alfa')")
        amb.Esegui("INSERT INTO Dipendenti (ID, Cognome, Nome, Qualifica, Assunzione, Dimissione, CodiceOrario, Azienda, CodRilVir) VALUES " _
            & "(1, 'Rossi', 'Mario', 'Operaio', '2020-01-01', '2199-12-31', 1, 'IT1', '100001'), (2, 'Verdi', 'Luca', 'Operaio', '2020-01-01', '2199-12-31', 1, 'IT1', '100002')")
        Dim principale = RiPre.My.MyProject.Forms.Form1
        principale.Show()
        Application.DoEvents()
        principale.ComboBox1.Text = "Alfa"
        principale.pivaSel = "IT1"
        principale.ComboBox2.Text = "2024"
        principale.ComboBox3.Text = "03"
        Application.DoEvents()
        Return principale
    End Function

    ''' <summary>
    ''' Closes the windows and removes what the start wrote beside the tests (Op.txt, Archivio.s3db).
    ''' </summary>
    Sub Chiudi()
        With RiPre.My.MyProject.Forms
            .Form8 = Nothing
            .Form24 = Nothing
            .Form25 = Nothing
            .Form26 = Nothing
            .Form27 = Nothing
            .Form32 = Nothing
            .Form34 = Nothing
            .Form37 = Nothing
            .Form50 = Nothing
            .Form63 = Nothing
            .Form64 = Nothing
        End With
        File.Delete(FileOpzione)
        File.Delete(Path.Combine(Application.StartupPath, "Archivio.s3db"))
    End Sub

    ''' <summary>The row of the employees window (Form8) with this surname.</summary>
    Function RigaDi(ByVal f As RiPre.Form8, ByVal cognome As String) As Integer
        For i As Integer = 0 To f.DataGridView1.Rows.Count - 1
            If f.DataGridView1.Rows(i).Cells(1).Value.ToString = cognome Then Return i
        Next
        Return -1
    End Function

End Module
