''' <summary>
''' Settings window that loads its fields from text files beside the executable and from members of
''' Form1, checks the edits, then writes everything back. On load, Impostazioni.txt supplies nine
''' backslash-separated values, Imp2 to Imp4 supply checkbox states and a pause value, and the
''' remaining options come from Form1. On save, Button1 validates, rewrites the text files, copies
''' values into Form1, calls Form1.contrfrazora and updates the Impostazioni row with ID 1 through
''' GestioneDB.Aggiorna. Several buttons open other forms and set their TextBox4 to "1" or "2", and
''' CheckBox9 and CheckBox12 clear each other.
''' </summary>
Public Class Form2

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Form3.Show()
        Form3.TextBox4.Text = "1"

    End Sub

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' This read has no Try, so Impostazioni.txt must exist and its first line must hold at
        ' least nine backslash-separated parts before the form can load.
        Dim str As New System.IO.StreamReader(Application.StartupPath + "\Impostazioni.txt")
        Dim s As String

        s = str.ReadLine

        ' Button1 ends the line with a trailing backslash, so "15\5\a\b\c\d\e\f\g\" splits into
        ' ten parts and the empty tenth one is ignored. TB8 and TB9 come before TB6 and TB7,
        ' matching the save order.
        Dim s2() As String = s.Split("\"c)

        TB1.Text = s2(0)
        TB2.Text = s2(1)
        TB3.Text = s2(2)
        TB4.Text = s2(3)
        TB5.Text = s2(4)
        TB8.Text = s2(5)
        TB9.Text = s2(6)
        TB6.Text = s2(7)
        TB7.Text = s2(8)


        Dim s3 As String
        s3 = str.ReadLine()

        str.Close()

        ' Each optional file has its own Try, so a missing Imp file leaves that checkbox at its
        ' designer state and loading continues.
        Try

            Dim str2 As New System.IO.StreamReader(Application.StartupPath + "\Imp2.txt")
            Dim sa As String

            sa = str2.ReadLine
            If sa = "True" Then
                CheckBox1.Checked = True
            End If
            str2.Close()

        Catch ex As Exception

        End Try

        Try

            Dim str21 As New System.IO.StreamReader(Application.StartupPath + "\Imp3.txt")
            Dim sa As String

            sa = str21.ReadLine
            If sa = "True" Then
                ' Setting CheckBox2 fires its CheckedChanged handler, which makes TextBox1 visible
                ' before its value is filled in.
                CheckBox2.Checked = True
            End If
            ' The second line holds the pause minutes; it is empty when the option was saved
            ' unchecked.
            TextBox1.Text = str21.ReadLine

            str21.Close()

        Catch ex As Exception

        End Try

        Try

            Dim str211 As New System.IO.StreamReader(Application.StartupPath + "\Imp4.txt")
            Dim sa As String

            sa = str211.ReadLine
            If sa = "True" Then
                CheckBox3.Checked = True
            End If


            str211.Close()

        Catch ex As Exception

        End Try


        ' Imp5.txt is written on save but not read here; CheckBox4 takes its state from
        ' Form1.VediMinuti instead.
        If Form1.VediMinuti = True Then
            CheckBox4.Checked = True
        End If

        TextBox2.Text = Form1.PercorsoGP

        CheckBox5.Checked = Form1.AggAp
        CheckBox6.Checked = Form1.AggCart
        CheckBox7.Checked = Form1.OreSettimanali
        CheckBox8.Checked = Form1.InibAssenze
        CheckBox9.Checked = Form1.Noextra
        CheckBox10.Checked = Form1.SalvaSe
        CheckBox11.Checked = Form1.NoRicalcola
        CheckBox12.Checked = Form1.Noextra2

        TextBox3.Text = Form1.minimostraordinari


    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' The checks after the first If chain only ever set contr to False, so a single failed
        ' rule blocks the whole save.
        Dim contr As Boolean = True

        If TB1.Text = "" Or TB1.Text = "0" Then
            contr = False
        ElseIf TB4.Text = "" Then
            contr = False
        ElseIf TB5.Text = "" Then
            contr = False
        Else
            contr = True
        End If

        ' IsNumeric keeps CDbl from throwing here. Non-numeric text is caught by the conversion
        ' below. The allowed range is 1 to 60 minutes.
        If IsNumeric(TB1.Text) AndAlso (Math.Round(CDbl(TB1.Text)) < 1 Or Math.Round(CDbl(TB1.Text)) > 60) Then
            contr = False

        End If

        ' Pause minutes are required and must be numeric only while CheckBox2 is checked.
        If CheckBox2.Checked Then
            If TextBox1.Text = "" Then
                contr = False
            End If

            If IsNumeric(TextBox1.Text) = False Then
                contr = False
            End If
        End If

        Try
            ' CInt rounds half to even before narrowing to Int16, so "7.5" becomes 8 and "6.5"
            ' becomes 6. Text that is not a number, or a value outside the Int16 range, throws and
            ' fails validation.
            Dim frazione As Int16 = CInt(TB1.Text)
            If frazione > 60 Then
                contr = False
            End If

        Catch ex As Exception
            contr = False
        End Try

        Try
            ' TB2 must be a whole number from 0 to 60 after rounding. An empty box throws in CInt
            ' and fails, and "-1" fails the range test.
            Dim kg As Int16 = CInt(TB2.Text)

            If kg > 60 Or kg < 0 Then
                contr = False
            End If
        Catch ex As Exception
            contr = False
        End Try


        ' This is the only rule with its own message. An empty TB5 already failed above, so the
        ' user sees this message and then the generic one.
        If TB5.Text = "" Then
            contr = False
            MsgBox("Inserire il codice orario predefinito")

        End If

        ' An empty TextBox3 is allowed and is saved as 0 further down.
        If TextBox3.Text <> "" AndAlso IsNumeric(TextBox3.Text) = False Then
            contr = False
        End If

        If contr = True Then


            ' Files are written one after another, so an exception midway leaves the earlier files
            ' rewritten. The form then stays open and shows the error text.
            Try

                Dim s As String
                ' StreamWriter replaces the whole file. The field order must match the Split
                ' indexes used in Form2_Load.
                Dim str As New System.IO.StreamWriter(Application.StartupPath + "\Impostazioni.txt")
                s = TB1.Text + "\"
                s = s + TB2.Text + "\"
                s = s + TB3.Text + "\"
                s = s + TB4.Text + "\"
                s = s + TB5.Text + "\"
                s = s + TB8.Text + "\"
                s = s + TB9.Text + "\"
                s = s + TB6.Text + "\"
                s = s + TB7.Text + "\"

                str.WriteLine(s)
                str.Close()

                Dim str2 As New System.IO.StreamWriter(Application.StartupPath + "\Imp2.txt")

                If CheckBox1.Checked = True Then

                    s = "True"
                Else
                    s = "False"
                End If

                str2.WriteLine(s)
                str2.Close()

                Form1.FrazioneOraria = CInt(TB1.Text)
                Form1.TolleranzaRitardo = CInt(TB2.Text)
                Form1.ArrotEcc = CheckBox1.Checked


                str2 = New System.IO.StreamWriter(Application.StartupPath + "\Imp3.txt")

                If CheckBox2.Checked = True Then

                    s = "True"

                    Form1.NoExtraPausa = True
                    ' The earlier IsNumeric check on TextBox1 is what makes this CInt succeed
                    ' while CheckBox2 is checked.
                    Form1.PausaMin = CInt(TextBox1.Text)

                Else
                    s = "False"

                    Form1.NoExtraPausa = False
                    Form1.PausaMin = 0
                End If

                str2.WriteLine(s)
                ' The pause text is written even when the option is off; CheckBox2_CheckedChanged
                ' has cleared it in that case.
                str2.WriteLine(TextBox1.Text)

                str2.Close()

                str2 = New System.IO.StreamWriter(Application.StartupPath + "\Imp4.txt")

                If CheckBox3.Checked = True Then

                    s = "True"

                    Form1.SoloRipCom = True
                Else
                    s = "False"

                    Form1.SoloRipCom = False
                End If

                str2.WriteLine(s)
                str2.Close()

                str2 = New System.IO.StreamWriter(Application.StartupPath + "\Imp5.txt")

                If CheckBox4.Checked = True Then
                    Form1.VediMinuti = True

                    s = "True"
                Else
                    Form1.VediMinuti = False

                    s = "False"
                End If

                str2.WriteLine(s)
                str2.Close()


                Dim minimostraordinari As String

                minimostraordinari = TextBox3.Text

                If minimostraordinari = "" Then
                    minimostraordinari = CStr(0)
                End If

                ' Empty input becomes 0, and anything above 60 is stored as 59, while 60 itself is
                ' kept. Non-numeric text is refused before anything is saved.
                If Math.Round(CDbl(minimostraordinari)) > 60 Then
                    minimostraordinari = "59"
                End If


                ' This runs after FrazioneOraria, TolleranzaRitardo and ArrotEcc have been
                ' assigned above.
                Form1.contrfrazora()


                Dim percorso As String = Form1.PercorsoDatabase
                Dim strs As String = ""

                ' Single quotes in the path are doubled so the path stays inside its SQL literal.
                ' Each checkbox Boolean concatenates as "True" or "False". CheckBox8 maps to Op1
                ' and CheckBox7 to Op2, the same pairing as InibAssenze and OreSettimanali in
                ' Form2_Load.
                strs = "Update Impostazioni SET Percorso = '" + TextBox2.Text.Replace("'", "''") + "', " + _
                "AggAp = '" & CheckBox5.Checked & "', " + _
                "AggCart = '" & CheckBox6.Checked & "', " + _
                "Op1 = '" & CheckBox8.Checked & "', " + _
                "Op2 = '" & CheckBox7.Checked & "', " + _
                "Op3 = '" & CheckBox9.Checked & "', " + _
                "Op4 = '" & CheckBox10.Checked & "', " + _
                "Op5 = '" & CheckBox11.Checked & "', " + _
                "Op6 = '" & CheckBox12.Checked & "', " + _
                "Op8 = '" + minimostraordinari.ToString + "'" + _
                "WHERE ID = 1"
                ' Percorso.txt is written before the database update, so a failing Aggiorna still
                ' leaves the new path in the file.
                str2 = New System.IO.StreamWriter(Application.StartupPath + "\Percorso.txt")
                s = TextBox2.Text
                str2.WriteLine(s)
                str2.Close()
                GestioneDB.Aggiorna(strs, percorso, "")

                Form1.PercorsoGP = TextBox2.Text
                Form1.AggAp = CheckBox5.Checked
                Form1.AggCart = CheckBox6.Checked
                Form1.InibAssenze = CheckBox8.Checked
                Form1.OreSettimanali = CheckBox7.Checked
                Form1.Noextra = CheckBox9.Checked
                Form1.Noextra2 = CheckBox12.Checked
                Form1.SalvaSe = CheckBox10.Checked
                Form1.NoRicalcola = CheckBox11.Checked

                ' When weekly hours are enabled and controlla returns False for the OreSett query,
                ' the OreSett column is added to Cartellino, so later code that uses that column
                ' finds it present.
                If CheckBox7.Checked Then

                    If GestioneDB.controlla("Select OreSett FROM [Cartellino]", percorso) Then

                    Else
                        strs = "ALTER TABLE [Cartellino] ADD COLUMN [OreSett] Numeric NULL"
                        GestioneDB.Aggiorna(strs, percorso, "")
                    End If
                End If

                MsgBox("Impostazioni Salvate correttamente")
                Me.Close()
            Catch ex As Exception
                MsgBox("errore " + ex.Message)
            End Try

        Else
            MsgBox("E' presente un errore in uno o più campi delle impostazioni")
        End If


    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Form4.Show()
        Form4.TextBox4.Text = "1"
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Form6.Show()
        Form6.TextBox4.Text = "1"


    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Form11.Show()
        Form11.TextBox4.Text = "1"
    End Sub

    ''' <summary>
    ''' Button8 and Button7 open the same Form11 and tell it apart only by the "1" or "2" written
    ''' into its TextBox4.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Form11.Show()
        Form11.TextBox4.Text = "2"
    End Sub

    ''' <summary>
    ''' Hiding TextBox1 also clears it, so an unchecked pause option saves an empty second line in
    ''' Imp3.txt.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked = True Then
            TextBox1.Visible = True
        Else
            TextBox1.Visible = False
            TextBox1.Text = ""
        End If
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        ' The chosen folder replaces the path only when the dialog returns OK; cancelling keeps
        ' the current text.
        If FBD1.ShowDialog() = DialogResult.OK Then
            TextBox2.Text = FBD1.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' CheckBox9 and CheckBox12 exclude each other. Unchecking the other box fires its handler, but
    ''' that handler acts only on a checked state, so the events do not loop.
    ''' </summary>
    Private Sub CheckBox9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox9.CheckedChanged

        If CheckBox9.Checked = True Then

            CheckBox12.Checked = False

        End If

    End Sub

    Private Sub CheckBox12_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox12.CheckedChanged

        If CheckBox12.Checked = True Then

            CheckBox9.Checked = False

        End If

    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ' The loop appends 100000 through 120000 inclusive, which is 20001 numbers, each followed
        ' by ";", onto one line. The string starts as Nothing, which concatenates as an empty
        ' string.
        Dim str As New System.IO.StreamWriter(Application.StartupPath + "\elencocompleto.txt")
        Dim contatore As Integer = 100000
        Dim s As String
        Do

            s = s + CStr(contatore) + ";"
            contatore = contatore + 1

        Loop Until contatore > 120000

        str.WriteLine(s)
        str.Close()

        MsgBox("Fatto")


    End Sub

End Class
