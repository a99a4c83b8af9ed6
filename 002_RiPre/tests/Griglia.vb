Imports System.Reflection

''' <summary>
''' A row of a register window's grid clicked or double-clicked as a mouse does: the row is
''' selected, then the grid raises Click or CellDoubleClick, so the window's own handlers run.
''' </summary>
Module Griglia

    Sub Clic(ByVal griglia As DataGridView, ByVal riga As Integer)
        griglia.ClearSelection()
        griglia.Rows(riga).Selected = True
        Solleva(griglia, "OnClick", EventArgs.Empty)
    End Sub

    Sub DoppioClic(ByVal griglia As DataGridView, ByVal riga As Integer)
        griglia.ClearSelection()
        griglia.Rows(riga).Selected = True
        Solleva(griglia, "OnCellDoubleClick", New DataGridViewCellEventArgs(1, riga))
    End Sub

    ''' <summary>A button's Click, also for a hidden button, which PerformClick ignores.</summary>
    Sub Premi(ByVal pulsante As Button)
        Solleva(pulsante, "OnClick", EventArgs.Empty)
    End Sub

    Private Sub Solleva(ByVal controllo As Control, ByVal metodo As String, ByVal e As EventArgs)
        controllo.GetType().GetMethod(metodo, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {e.GetType()}, Nothing).Invoke(controllo, {e})
        Application.DoEvents()
    End Sub

End Module
