' Shows and edits the permission flags kept in DGVEPermissions for one named grid, plus the
' extension-wide flags. The constructor makes sure the grid has an entry, OnLoad copies each flag
' into its checkbox, and the OK click handler copies the checkboxes back. Until OK is clicked,
' edits stay in the checkboxes and the store is untouched.
Imports EvvaTo.Windows.Forms.Permissions

Partial Public Class PermissionsDialog
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Key of this dialog's entry in DGVEPermissions.GridViewPermissions. It is set once in the
	''' constructor and used by OnLoad and btnOk_Click.
	''' </summary>
	Private gridName As String

	Public Sub New(ByVal gridName As String)
		Me.InitializeComponent()
		Me.gridName = gridName


		' If no entry exists for this name, one is added here. This way the lookups by gridName in
		' OnLoad and btnOk_Click always find an entry.
		Dim gridInfo As GridViewPermissions = DGVEPermissions.GridViewPermissions(gridName)
		If gridInfo Is Nothing Then
			gridInfo = DGVEPermissions.GridViewPermissions.Add(gridName)
		End If

	End Sub

	Protected Overrides Sub OnLoad(ByVal e As EventArgs)
		' The base call raises the Load event before the checkboxes are filled.
		MyBase.OnLoad(e)


		' Each grid checkbox mirrors one GridViewProperty flag of this grid's entry. The entry is
		' looked up again by gridName on every line.
		cbChangeTheme.Checked = DGVEPermissions.GridViewPermissions(gridName)(GridViewProperty.Theme)
		cbGeneral.Checked = DGVEPermissions.GridViewPermissions(gridName)(GridViewProperty.GridView)
		cbSizing.Checked = DGVEPermissions.GridViewPermissions(gridName)(GridViewProperty.Sizing)
		cbSelection.Checked = DGVEPermissions.GridViewPermissions(gridName)(GridViewProperty.Selection)
		cbDefaultCell.Checked = DGVEPermissions.GridViewPermissions(gridName)(GridViewProperty.DefaultCellStyle)
		cbAlternatingCell.Checked = DGVEPermissions.GridViewPermissions(gridName)(GridViewProperty.AlternatingCellStyle)
		cbHeadersSettings.Checked = DGVEPermissions.GridViewPermissions(gridName)(GridViewProperty.Headers)
		cbRowHeader.Checked = DGVEPermissions.GridViewPermissions(gridName)(GridViewProperty.RowHeaders)
		cbColumnHeader.Checked = DGVEPermissions.GridViewPermissions(gridName)(GridViewProperty.ColumnHeaders)
		cbBorders.Checked = DGVEPermissions.GridViewPermissions(gridName)(GridViewProperty.Borders)

		cbExport.Checked = DGVEPermissions.GridViewPermissions(gridName)(GridViewProperty.Export)
		cbFind.Checked = DGVEPermissions.GridViewPermissions(gridName)(GridViewProperty.Find)
		cbPrint.Checked = DGVEPermissions.GridViewPermissions(gridName)(GridViewProperty.Print)


		' Extension flags are not keyed by grid name. The same values appear whichever grid opened
		' the dialog.
		cbOpenExtension.Checked = DGVEPermissions.ExtensionPermissions(ExtensionProperty.General)
		cbExportThemes.Checked = DGVEPermissions.ExtensionPermissions(ExtensionProperty.ExportThemes)
		cbImportThemes.Checked = DGVEPermissions.ExtensionPermissions(ExtensionProperty.ImportThemes)
		cbEditExtensionSettings.Checked = DGVEPermissions.ExtensionPermissions(ExtensionProperty.EditSettings)
		cbEditExtensionAdvSettings.Checked = DGVEPermissions.ExtensionPermissions(ExtensionProperty.EditAdvancedSttings)
	End Sub

	''' <summary>
	''' Writes every checkbox back to its flag, overwriting all stored values for this grid and the
	''' extension.
	''' </summary>
	Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

		DGVEPermissions.GridViewPermissions(gridName)(GridViewProperty.Theme) = cbChangeTheme.Checked
		DGVEPermissions.GridViewPermissions(gridName)(GridViewProperty.GridView) = cbGeneral.Checked
		DGVEPermissions.GridViewPermissions(gridName)(GridViewProperty.Sizing) = cbSizing.Checked
		DGVEPermissions.GridViewPermissions(gridName)(GridViewProperty.Selection) = cbSelection.Checked
		DGVEPermissions.GridViewPermissions(gridName)(GridViewProperty.DefaultCellStyle) = cbDefaultCell.Checked
		DGVEPermissions.GridViewPermissions(gridName)(GridViewProperty.AlternatingCellStyle) = cbAlternatingCell.Checked
		DGVEPermissions.GridViewPermissions(gridName)(GridViewProperty.Headers) = cbHeadersSettings.Checked
		DGVEPermissions.GridViewPermissions(gridName)(GridViewProperty.RowHeaders) = cbRowHeader.Checked
		DGVEPermissions.GridViewPermissions(gridName)(GridViewProperty.ColumnHeaders) = cbColumnHeader.Checked
		DGVEPermissions.GridViewPermissions(gridName)(GridViewProperty.Borders) = cbBorders.Checked

		DGVEPermissions.GridViewPermissions(gridName)(GridViewProperty.Export) = cbExport.Checked
		DGVEPermissions.GridViewPermissions(gridName)(GridViewProperty.Find) = cbFind.Checked
		DGVEPermissions.GridViewPermissions(gridName)(GridViewProperty.Print) = cbPrint.Checked


		' These writes change the shared extension flags, not just this grid's entry. They are
		' assigned in a different order than they are read in OnLoad, but each assignment is
		' independent.
		DGVEPermissions.ExtensionPermissions(ExtensionProperty.ExportThemes) = cbExportThemes.Checked
		DGVEPermissions.ExtensionPermissions(ExtensionProperty.ImportThemes) = cbImportThemes.Checked
		DGVEPermissions.ExtensionPermissions(ExtensionProperty.General) = cbOpenExtension.Checked
		DGVEPermissions.ExtensionPermissions(ExtensionProperty.EditSettings) = cbEditExtensionSettings.Checked
		DGVEPermissions.ExtensionPermissions(ExtensionProperty.EditAdvancedSttings) = cbEditExtensionAdvSettings.Checked
	End Sub
End Class
