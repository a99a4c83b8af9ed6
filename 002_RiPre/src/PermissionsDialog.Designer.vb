<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PermissionsDialog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PermissionsDialog))
        Me.panTop = New System.Windows.Forms.Panel()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.panFill = New System.Windows.Forms.Panel()
        Me.gbItems = New System.Windows.Forms.GroupBox()
        Me.label2 = New System.Windows.Forms.Label()
        Me.label1 = New System.Windows.Forms.Label()
        Me.cbBorders = New System.Windows.Forms.CheckBox()
        Me.cbColumnHeader = New System.Windows.Forms.CheckBox()
        Me.cbHeadersSettings = New System.Windows.Forms.CheckBox()
        Me.cbRowHeader = New System.Windows.Forms.CheckBox()
        Me.cbAlternatingCell = New System.Windows.Forms.CheckBox()
        Me.cbDefaultCell = New System.Windows.Forms.CheckBox()
        Me.cbSelection = New System.Windows.Forms.CheckBox()
        Me.cbSizing = New System.Windows.Forms.CheckBox()
        Me.cbPrint = New System.Windows.Forms.CheckBox()
        Me.cbFind = New System.Windows.Forms.CheckBox()
        Me.cbExport = New System.Windows.Forms.CheckBox()
        Me.cbGeneral = New System.Windows.Forms.CheckBox()
        Me.cbChangeTheme = New System.Windows.Forms.CheckBox()
        Me.cbImportThemes = New System.Windows.Forms.CheckBox()
        Me.cbExportThemes = New System.Windows.Forms.CheckBox()
        Me.cbEditExtensionAdvSettings = New System.Windows.Forms.CheckBox()
        Me.cbEditExtensionSettings = New System.Windows.Forms.CheckBox()
        Me.cbOpenExtension = New System.Windows.Forms.CheckBox()
        Me.panBottom = New System.Windows.Forms.Panel()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.panTop.SuspendLayout()
        Me.panFill.SuspendLayout()
        Me.gbItems.SuspendLayout()
        Me.panBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'panTop
        '
        Me.panTop.Controls.Add(Me.lblDescription)
        Me.panTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.panTop.Location = New System.Drawing.Point(12, 12)
        Me.panTop.Name = "panTop"
        Me.panTop.Size = New System.Drawing.Size(393, 115)
        Me.panTop.TabIndex = 2
        '
        'lblDescription
        '
        Me.lblDescription.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDescription.Location = New System.Drawing.Point(0, 0)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(393, 115)
        Me.lblDescription.TabIndex = 0
        Me.lblDescription.Text = resources.GetString("lblDescription.Text")
        Me.lblDescription.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panFill
        '
        Me.panFill.Controls.Add(Me.gbItems)
        Me.panFill.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panFill.Location = New System.Drawing.Point(12, 127)
        Me.panFill.Name = "panFill"
        Me.panFill.Size = New System.Drawing.Size(393, 358)
        Me.panFill.TabIndex = 3
        '
        'gbItems
        '
        Me.gbItems.Controls.Add(Me.label2)
        Me.gbItems.Controls.Add(Me.label1)
        Me.gbItems.Controls.Add(Me.cbBorders)
        Me.gbItems.Controls.Add(Me.cbColumnHeader)
        Me.gbItems.Controls.Add(Me.cbHeadersSettings)
        Me.gbItems.Controls.Add(Me.cbRowHeader)
        Me.gbItems.Controls.Add(Me.cbAlternatingCell)
        Me.gbItems.Controls.Add(Me.cbDefaultCell)
        Me.gbItems.Controls.Add(Me.cbSelection)
        Me.gbItems.Controls.Add(Me.cbSizing)
        Me.gbItems.Controls.Add(Me.cbPrint)
        Me.gbItems.Controls.Add(Me.cbFind)
        Me.gbItems.Controls.Add(Me.cbExport)
        Me.gbItems.Controls.Add(Me.cbGeneral)
        Me.gbItems.Controls.Add(Me.cbChangeTheme)
        Me.gbItems.Controls.Add(Me.cbImportThemes)
        Me.gbItems.Controls.Add(Me.cbExportThemes)
        Me.gbItems.Controls.Add(Me.cbEditExtensionAdvSettings)
        Me.gbItems.Controls.Add(Me.cbEditExtensionSettings)
        Me.gbItems.Controls.Add(Me.cbOpenExtension)
        Me.gbItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbItems.Location = New System.Drawing.Point(0, 0)
        Me.gbItems.Name = "gbItems"
        Me.gbItems.Size = New System.Drawing.Size(393, 358)
        Me.gbItems.TabIndex = 1
        Me.gbItems.TabStop = False
        Me.gbItems.Text = "Funzionalità"
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.label2.Location = New System.Drawing.Point(13, 259)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(33, 13)
        Me.label2.TabIndex = 1
        Me.label2.Text = "Altro"
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.label1.Location = New System.Drawing.Point(13, 21)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(135, 13)
        Me.label1.TabIndex = 1
        Me.label1.Text = "Per una singola Griglia"
        '
        'cbBorders
        '
        Me.cbBorders.AutoSize = True
        Me.cbBorders.Location = New System.Drawing.Point(210, 106)
        Me.cbBorders.Name = "cbBorders"
        Me.cbBorders.Size = New System.Drawing.Size(97, 17)
        Me.cbBorders.TabIndex = 0
        Me.cbBorders.Text = "Settaggio bordi"
        Me.cbBorders.UseVisualStyleBackColor = True
        '
        'cbColumnHeader
        '
        Me.cbColumnHeader.AutoSize = True
        Me.cbColumnHeader.Location = New System.Drawing.Point(210, 83)
        Me.cbColumnHeader.Name = "cbColumnHeader"
        Me.cbColumnHeader.Size = New System.Drawing.Size(112, 17)
        Me.cbColumnHeader.TabIndex = 0
        Me.cbColumnHeader.Text = "Settaggio colonne"
        Me.cbColumnHeader.UseVisualStyleBackColor = True
        '
        'cbHeadersSettings
        '
        Me.cbHeadersSettings.AutoSize = True
        Me.cbHeadersSettings.Location = New System.Drawing.Point(210, 37)
        Me.cbHeadersSettings.Name = "cbHeadersSettings"
        Me.cbHeadersSettings.Size = New System.Drawing.Size(126, 17)
        Me.cbHeadersSettings.TabIndex = 0
        Me.cbHeadersSettings.Text = "Settaggio intestazioni"
        Me.cbHeadersSettings.UseVisualStyleBackColor = True
        '
        'cbRowHeader
        '
        Me.cbRowHeader.AutoSize = True
        Me.cbRowHeader.Location = New System.Drawing.Point(210, 60)
        Me.cbRowHeader.Name = "cbRowHeader"
        Me.cbRowHeader.Size = New System.Drawing.Size(97, 17)
        Me.cbRowHeader.TabIndex = 0
        Me.cbRowHeader.Text = "Settaggio righe"
        Me.cbRowHeader.UseVisualStyleBackColor = True
        '
        'cbAlternatingCell
        '
        Me.cbAlternatingCell.AutoSize = True
        Me.cbAlternatingCell.Location = New System.Drawing.Point(27, 223)
        Me.cbAlternatingCell.Name = "cbAlternatingCell"
        Me.cbAlternatingCell.Size = New System.Drawing.Size(140, 17)
        Me.cbAlternatingCell.TabIndex = 0
        Me.cbAlternatingCell.Text = "Settaggio celle alternato"
        Me.cbAlternatingCell.UseVisualStyleBackColor = True
        '
        'cbDefaultCell
        '
        Me.cbDefaultCell.AutoSize = True
        Me.cbDefaultCell.Location = New System.Drawing.Point(27, 200)
        Me.cbDefaultCell.Name = "cbDefaultCell"
        Me.cbDefaultCell.Size = New System.Drawing.Size(142, 17)
        Me.cbDefaultCell.TabIndex = 0
        Me.cbDefaultCell.Text = "Settaggio celle di default"
        Me.cbDefaultCell.UseVisualStyleBackColor = True
        '
        'cbSelection
        '
        Me.cbSelection.AutoSize = True
        Me.cbSelection.Location = New System.Drawing.Point(27, 177)
        Me.cbSelection.Name = "cbSelection"
        Me.cbSelection.Size = New System.Drawing.Size(109, 17)
        Me.cbSelection.TabIndex = 0
        Me.cbSelection.Text = "Modifica selezioni"
        Me.cbSelection.UseVisualStyleBackColor = True
        '
        'cbSizing
        '
        Me.cbSizing.AutoSize = True
        Me.cbSizing.Location = New System.Drawing.Point(27, 154)
        Me.cbSizing.Name = "cbSizing"
        Me.cbSizing.Size = New System.Drawing.Size(118, 17)
        Me.cbSizing.TabIndex = 0
        Me.cbSizing.Text = "Modifica dimensioni"
        Me.cbSizing.UseVisualStyleBackColor = True
        '
        'cbPrint
        '
        Me.cbPrint.AutoSize = True
        Me.cbPrint.Location = New System.Drawing.Point(27, 106)
        Me.cbPrint.Name = "cbPrint"
        Me.cbPrint.Size = New System.Drawing.Size(62, 17)
        Me.cbPrint.TabIndex = 0
        Me.cbPrint.Text = "Stampa"
        Me.cbPrint.UseVisualStyleBackColor = True
        '
        'cbFind
        '
        Me.cbFind.AutoSize = True
        Me.cbFind.Location = New System.Drawing.Point(27, 83)
        Me.cbFind.Name = "cbFind"
        Me.cbFind.Size = New System.Drawing.Size(63, 17)
        Me.cbFind.TabIndex = 0
        Me.cbFind.Text = "Ricerca"
        Me.cbFind.UseVisualStyleBackColor = True
        '
        'cbExport
        '
        Me.cbExport.AutoSize = True
        Me.cbExport.Location = New System.Drawing.Point(27, 60)
        Me.cbExport.Name = "cbExport"
        Me.cbExport.Size = New System.Drawing.Size(87, 17)
        Me.cbExport.TabIndex = 0
        Me.cbExport.Text = "Esportazione"
        Me.cbExport.UseVisualStyleBackColor = True
        '
        'cbGeneral
        '
        Me.cbGeneral.AutoSize = True
        Me.cbGeneral.Location = New System.Drawing.Point(27, 131)
        Me.cbGeneral.Name = "cbGeneral"
        Me.cbGeneral.Size = New System.Drawing.Size(152, 17)
        Me.cbGeneral.TabIndex = 0
        Me.cbGeneral.Text = "Modifica parametri generali"
        Me.cbGeneral.UseVisualStyleBackColor = True
        '
        'cbChangeTheme
        '
        Me.cbChangeTheme.AutoSize = True
        Me.cbChangeTheme.Location = New System.Drawing.Point(27, 37)
        Me.cbChangeTheme.Name = "cbChangeTheme"
        Me.cbChangeTheme.Size = New System.Drawing.Size(107, 17)
        Me.cbChangeTheme.TabIndex = 0
        Me.cbChangeTheme.Text = "Cambiare il Tema"
        Me.cbChangeTheme.UseVisualStyleBackColor = True
        '
        'cbImportThemes
        '
        Me.cbImportThemes.AutoSize = True
        Me.cbImportThemes.Location = New System.Drawing.Point(236, 275)
        Me.cbImportThemes.Name = "cbImportThemes"
        Me.cbImportThemes.Size = New System.Drawing.Size(112, 17)
        Me.cbImportThemes.TabIndex = 0
        Me.cbImportThemes.Text = "Importazione Temi"
        Me.cbImportThemes.UseVisualStyleBackColor = True
        '
        'cbExportThemes
        '
        Me.cbExportThemes.AutoSize = True
        Me.cbExportThemes.Location = New System.Drawing.Point(236, 298)
        Me.cbExportThemes.Name = "cbExportThemes"
        Me.cbExportThemes.Size = New System.Drawing.Size(113, 17)
        Me.cbExportThemes.TabIndex = 0
        Me.cbExportThemes.Text = "Esportazione Temi"
        Me.cbExportThemes.UseVisualStyleBackColor = True
        '
        'cbEditExtensionAdvSettings
        '
        Me.cbEditExtensionAdvSettings.AutoSize = True
        Me.cbEditExtensionAdvSettings.Location = New System.Drawing.Point(27, 321)
        Me.cbEditExtensionAdvSettings.Name = "cbEditExtensionAdvSettings"
        Me.cbEditExtensionAdvSettings.Size = New System.Drawing.Size(163, 17)
        Me.cbEditExtensionAdvSettings.TabIndex = 0
        Me.cbEditExtensionAdvSettings.Text = "Modifica estensioni avanzate"
        Me.cbEditExtensionAdvSettings.UseVisualStyleBackColor = True
        '
        'cbEditExtensionSettings
        '
        Me.cbEditExtensionSettings.AutoSize = True
        Me.cbEditExtensionSettings.Location = New System.Drawing.Point(27, 298)
        Me.cbEditExtensionSettings.Name = "cbEditExtensionSettings"
        Me.cbEditExtensionSettings.Size = New System.Drawing.Size(163, 17)
        Me.cbEditExtensionSettings.TabIndex = 0
        Me.cbEditExtensionSettings.Text = "Modifica settaggio Estensioni"
        Me.cbEditExtensionSettings.UseVisualStyleBackColor = True
        '
        'cbOpenExtension
        '
        Me.cbOpenExtension.AutoSize = True
        Me.cbOpenExtension.Location = New System.Drawing.Point(27, 275)
        Me.cbOpenExtension.Name = "cbOpenExtension"
        Me.cbOpenExtension.Size = New System.Drawing.Size(117, 17)
        Me.cbOpenExtension.TabIndex = 0
        Me.cbOpenExtension.Text = "Apertura Estensioni"
        Me.cbOpenExtension.UseVisualStyleBackColor = True
        '
        'panBottom
        '
        Me.panBottom.Controls.Add(Me.btnOk)
        Me.panBottom.Controls.Add(Me.btnCancel)
        Me.panBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panBottom.Location = New System.Drawing.Point(12, 485)
        Me.panBottom.Name = "panBottom"
        Me.panBottom.Size = New System.Drawing.Size(393, 41)
        Me.panBottom.TabIndex = 4
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOk.Location = New System.Drawing.Point(236, 10)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 0
        Me.btnOk.Text = "Ok"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(317, 10)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 0
        Me.btnCancel.Text = "Cancella"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'PermissionsDialog
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(417, 538)
        Me.Controls.Add(Me.panFill)
        Me.Controls.Add(Me.panTop)
        Me.Controls.Add(Me.panBottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PermissionsDialog"
        Me.Padding = New System.Windows.Forms.Padding(12)
        Me.Text = "Funzionalità"
        Me.panTop.ResumeLayout(False)
        Me.panFill.ResumeLayout(False)
        Me.gbItems.ResumeLayout(False)
        Me.gbItems.PerformLayout()
        Me.panBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
	Private WithEvents panTop As System.Windows.Forms.Panel
	Private WithEvents lblDescription As System.Windows.Forms.Label
	Private WithEvents panFill As System.Windows.Forms.Panel
	Private WithEvents gbItems As System.Windows.Forms.GroupBox
	Private WithEvents label2 As System.Windows.Forms.Label
	Private WithEvents label1 As System.Windows.Forms.Label
	Private WithEvents cbBorders As System.Windows.Forms.CheckBox
	Private WithEvents cbColumnHeader As System.Windows.Forms.CheckBox
	Private WithEvents cbHeadersSettings As System.Windows.Forms.CheckBox
	Private WithEvents cbRowHeader As System.Windows.Forms.CheckBox
	Private WithEvents cbAlternatingCell As System.Windows.Forms.CheckBox
	Private WithEvents cbDefaultCell As System.Windows.Forms.CheckBox
	Private WithEvents cbSelection As System.Windows.Forms.CheckBox
	Private WithEvents cbSizing As System.Windows.Forms.CheckBox
	Private WithEvents cbPrint As System.Windows.Forms.CheckBox
	Private WithEvents cbFind As System.Windows.Forms.CheckBox
	Private WithEvents cbExport As System.Windows.Forms.CheckBox
	Private WithEvents cbGeneral As System.Windows.Forms.CheckBox
	Private WithEvents cbChangeTheme As System.Windows.Forms.CheckBox
	Private WithEvents cbImportThemes As System.Windows.Forms.CheckBox
	Private WithEvents cbExportThemes As System.Windows.Forms.CheckBox
	Private WithEvents cbEditExtensionAdvSettings As System.Windows.Forms.CheckBox
	Private WithEvents cbEditExtensionSettings As System.Windows.Forms.CheckBox
	Private WithEvents cbOpenExtension As System.Windows.Forms.CheckBox
	Private WithEvents panBottom As System.Windows.Forms.Panel
	Private WithEvents btnOk As System.Windows.Forms.Button
	Private WithEvents btnCancel As System.Windows.Forms.Button
End Class
