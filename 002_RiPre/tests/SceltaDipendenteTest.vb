''' <summary>
''' Form63 and Form32, the windows of Form8's pick modes "6" and "7": they open the employees
''' window and show the employee chosen there.
''' </summary>
Public Class SceltaDipendenteTest

    <Fact>
    Public Sub Form63EForm32RicevonoIlDipendenteScelto()
        Using amb As New Ambiente()
            Try
                Avvia(amb, "")
                Dim f63 = RiPre.My.MyProject.Forms.Form63
                f63.Show()
                f63.Button1.PerformClick()
                Dim lavoratori = RiPre.My.MyProject.Forms.Form8
                Assert.Equal("6", lavoratori.TextBox6.Text)
                ' A double-click with no row selected hands on nobody.
                lavoratori.DataGridView1.ClearSelection()
                GetType(DataGridView).GetMethod("OnCellDoubleClick", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic).Invoke(lavoratori.DataGridView1, {New DataGridViewCellEventArgs(1, 0)})
                Assert.Equal("", f63.TextBox4.Text)
                DoppioClic(lavoratori.DataGridView1, RigaDi(lavoratori, "Verdi"))
                Assert.Equal({"2", "Verdi"}, {f63.TextBox4.Text, f63.TextBox7.Text})

                Dim f32 = RiPre.My.MyProject.Forms.Form32
                f32.Show()
                f32.Button1.PerformClick()
                lavoratori = RiPre.My.MyProject.Forms.Form8
                Assert.Equal("7", lavoratori.TextBox6.Text)
                DoppioClic(lavoratori.DataGridView1, RigaDi(lavoratori, "Rossi"))
                Assert.Equal("1", f32.TextBox4.Text)
                Assert.Empty(amb.Messaggi)
            Finally
                Chiudi()
            End Try
        End Using
    End Sub

End Class
