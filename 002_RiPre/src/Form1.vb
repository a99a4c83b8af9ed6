Imports System.Data.Common
Imports EvvaTo.Windows.DataGridViewExtension
Imports System.Drawing.Printing


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared with Dim at class level, so it is Private to Form1 but shared by every partial
    ''' declaration of the class. It holds 0 until something assigns it.
    ''' </summary>
    Dim iRowIndex As Integer
    ''' <summary>
    ''' Friend fields here and below can be read and set by any code in the same assembly, not only
    ''' by Form1. Boolean flags start as False and strings start as Nothing, so code that reads one
    ''' before it is set must allow for Nothing.
    ''' </summary>
    Friend permessitonica As String
    Friend Noextra As Boolean
    Friend Noextra2 As Boolean
    Friend SalvaSe As Boolean
    Friend NoRicalcola As Boolean

    ''' <summary>
    ''' Short, so the same -32768 to 32767 range applies. A conversion from Integer or Double
    ''' outside that range fails at run time.
    ''' </summary>
    Friend MinutiDaTogliere As Short



    ''' <summary>
    ''' These Integer settings hold 0 until they are assigned. The string fields that follow start
    ''' as Nothing.
    ''' </summary>
    Friend FrazioneOraria As Integer
    Friend FrazioneOrariaPrincipale As Integer
    Friend frazor As String
    Friend TolleranzaRitardo As Integer
    Friend PausaMin As Integer
    Friend AssGiorno As String
    Friend AssPermesso As String


    ''' <summary>
    ''' Private fields from here on are visible only inside Form1, though they are visible in every
    ''' partial declaration of it.
    ''' </summary>
    Private CodiceUtentePred As Integer

    Private PIVAPredefinita As String

    Private CodiceOrario As Integer

    ''' <summary>
    ''' Both path strings start as Nothing, so combining or testing them before assignment needs a
    ''' Nothing check.
    ''' </summary>
    Private PercorsoDB As String
    Private PercorsoStampe As String


    Private str1 As String
    Private str2 As String
    ''' <summary>
    ''' Remains Nothing until a DataSet is assigned, so reading its Tables before that throws a
    ''' NullReferenceException.
    ''' </summary>
    Private dsAziende As DataSet
    ''' <summary>
    ''' Three-dimensional array declared without bounds. It is Nothing until a ReDim gives it a
    ''' size, so UBound or any index access before that throws.
    ''' </summary>
    Private MatTimb(,,) As String
    ''' <summary>
    ''' Friend, so other classes in the assembly can read or replace the selection. It is Nothing
    ''' until set.
    ''' </summary>
    Friend pivaSel As String
    Friend SeparatoreTempo As String

    ''' <summary>
    ''' Site codes looked up by RicavaImpianti. Nothing in the program fills it, so it starts
    ''' empty: the imports then find no site instead of failing on a Nothing array.
    ''' </summary>
    Friend ElencoImpianti() As String = {}

    ''' <summary>
    ''' Declared without an initializer, unlike ElencoImpianti, so it is Nothing and UBound or For
    ''' Each over it throws until an array is assigned.
    ''' </summary>
    Private codicesingolo() As String
    Private stringaselezione As String
    Friend codicidipendentiimportazione As String

    ''' <summary>
    ''' The Double fields start at 0.0 and the String fields start as Nothing until assigned.
    ''' </summary>
    Friend oreGiornalieregg As Double
    Private totgg As Double
    Private entrata1gg As String
    Private entrata2gg As String
    Private uscita1gg As String
    Private OreUGMPgg As Double
    Private OreSettimanaligg As Double


    Friend commessappogfacch As String


    ''' <summary>
    ''' Both start as empty strings rather than Nothing, so Length or string comparisons on them
    ''' work before any value is loaded. orariochiusraSkebby has no initializer and so starts as
    ''' Nothing.
    ''' </summary>
    Friend usernameskebby As String = ""
    Friend passwordskebby As String = ""
    Friend orariochiusraSkebby As String

    ''' <summary>
    ''' False until some code sets it.
    ''' </summary>
    Friend sedemodificata As Boolean
    Friend indirizzopi As String

    ''' <summary>
    ''' Both strings start as Nothing until assigned.
    ''' </summary>
    Friend ModificatiCalnorix As String
    Friend tipostrgbconsuelnza As String

    ''' <summary>
    ''' The designer pattern keeps non-visual components in this container. Components created
    ''' outside it are not tied to its disposal.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls. Assigning a different instance to
    ''' one of these fields detaches the handlers from the old control and attaches them to the new
    ''' one.
    ''' </summary>
    Friend WithEvents Button17 As Button
    Friend WithEvents Button16 As Button
    Friend WithEvents Button15 As Button
    Friend WithEvents Label27 As Label
    Friend WithEvents ComboBox10 As ComboBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Button21 As Button
    Friend WithEvents Button18 As Button
    Friend WithEvents TextBox12 As TextBox
    Friend WithEvents TextBox7 As TextBox
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents Label26 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents ComboBox9 As ComboBox
    Friend WithEvents CheckBox2 As CheckBox
    Friend WithEvents CheckBox17 As CheckBox
    Friend WithEvents CheckBox19 As CheckBox
    Friend WithEvents CheckBox5 As CheckBox
    Friend WithEvents CheckBox4 As CheckBox
    Friend WithEvents Label19 As Label
    Friend WithEvents Button14 As Button
    Friend WithEvents Button13 As Button
    Friend WithEvents TextBox11 As TextBox
    Friend WithEvents MaskedTextBox6 As MaskedTextBox
    Friend WithEvents Label24 As Label
    Friend WithEvents MaskedTextBox5 As MaskedTextBox
    Friend WithEvents ComboBox8 As ComboBox
    Friend WithEvents Label12 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents TextBox10 As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents ComboBox7 As ComboBox
    Friend WithEvents MaskedTextBox1 As MaskedTextBox
    Friend WithEvents Label20 As Label
    Friend WithEvents MaskedTextBox2 As MaskedTextBox
    Friend WithEvents TextBox9 As TextBox
    Friend WithEvents MaskedTextBox3 As MaskedTextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents TextBox8 As TextBox
    Friend WithEvents Label17 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents MaskedTextBox4 As MaskedTextBox
    Friend WithEvents Button11 As Button
    Friend WithEvents ComboBox6 As ComboBox
    Friend WithEvents Label10 As Label
    Friend WithEvents DataGridView7 As DataGridView
    Friend WithEvents TabPage6 As TabPage
    Friend WithEvents DataGridView6 As DataGridView
    Friend WithEvents TabPage5 As TabPage
    Friend WithEvents Button19 As Button
    ''' <summary>
    ''' The menu items are WithEvents too, so their Click handlers can be attached with Handles from
    ''' any partial declaration of Form1.
    ''' </summary>
    Friend WithEvents CaricaElencoNominativiSuPresenzePIToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RipristinaMeseArchiviatoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EsportazionePersonalizzataMenuItem As ToolStripMenuItem
    Friend WithEvents EsportazioneTRIPPADToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EsportazioneTeamSystemToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ImportaIDatiDaVecchioDBToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EsportazioneINAZToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EsportazioneBPOINTToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BancaoreMenu As ToolStripMenuItem
    Friend WithEvents EsportazioneRanocchiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LivelliToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Button31 As Button
    Friend WithEvents Button30 As Button
    Friend WithEvents Button32 As Button
    Friend WithEvents Button33 As Button
    Friend WithEvents Button34 As Button
    Friend WithEvents TabPage11 As TabPage
    Friend WithEvents Button35 As Button
    Friend WithEvents DataGridView13 As DataGridView
    Friend WithEvents Button36 As Button
    Friend WithEvents EsportazioneCentroPagheToolStripMenuItem As ToolStripMenuItem

    ''' <summary>
    ''' "Permessi..." in a grid's menu (DataGridViewExtensionComponent1): the rights of that grid,
    ''' which decide the exports its menu offers.
    ''' </summary>
    Private Sub DataGridViewExtensionComponent1_PermissionsRequested(ByVal sender As Object, ByVal e As EventArgs) Handles DataGridViewExtensionComponent1.PermissionsRequested
        ' The cast throws an InvalidCastException if the event is raised with a sender that is not
        ' a DataGridView. The dialog receives only the grid's Name, not the grid object.
        Dim dialogo As New PermissionsDialog(CType(sender, DataGridView).Name)
        ' ShowDialog is modal, so it blocks this handler until the dialog closes. Its DialogResult
        ' is not read, so the handler ends the same way whichever button closes the dialog.
        dialogo.ShowDialog()
    End Sub

End Class
