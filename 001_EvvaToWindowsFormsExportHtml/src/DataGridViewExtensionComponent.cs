/*
 * Adds export and permissions entries to the context menus of the grids under a container. Setting
 * ContainerControl walks the control tree, on the form's Load when the container is a form, and
 * hooks each grid menu's Opening event. Each opening rebuilds this component's items from the
 * exports the static DGVEPermissions currently allow. Picking an export asks for a file name, then
 * creates the description's exporter type to write the file. The permissions entry only raises
 * PermissionsRequested.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Windows.Forms;
using EvvaTo.Windows.Forms.Export;
using EvvaTo.Windows.Forms.Export.Html;
using EvvaTo.Windows.Forms.Permissions;

namespace EvvaTo.Windows.DataGridViewExtension
{
    /// <summary>
    /// Set on a form, gives each of its grids a context menu with the exports of the descriptions it
    /// knows, as far as the grid's permissions allow, and an entry that asks for the grid's permissions.
    /// </summary>
    public class DataGridViewExtensionComponent : Component
    {
        public DataGridViewExtensionComponent() { }

        public DataGridViewExtensionComponent(IContainer container)
        {
            container.Add(this);
        }

        /// <summary>Raised with the grid as sender when the user asks to edit its permissions.</summary>
        public event EventHandler PermissionsRequested;

        public List<BaseExportDescription> ExportDescriptions
        {
            get { return descriptions; }
        }

        public ContainerControl ContainerControl
        {
            get { return containerControl; }
            set
            {
                containerControl = value;
                // A form is attached only when it loads, so grids added to it before that point
                // are found as well.
                Form form = value as Form;
                if (form != null)
                    form.Load += (sender, e) => Attach(form);
                else if (value != null)
                    Attach(value);
            }
        }

        /// <summary>Gives every grid under the control its menu.</summary>
        public void Attach(Control control)
        {
            // Each level's children are visited, but a grid's own children are not searched.
            foreach (Control child in control.Controls)
            {
                DataGridView grid = child as DataGridView;
                if (grid != null)
                    Attach(grid);
                else
                    Attach(child);
            }
        }

        public void Attach(DataGridView grid)
        {
            // A menu the grid already has is reused, and its own items stay in place.
            if (grid.ContextMenuStrip == null)
                grid.ContextMenuStrip = new ContextMenuStrip();
            grid.ContextMenuStrip.Opening += (sender, e) =>
            {
                // Rebuilding at every opening lets a permission change show the next time the menu
                // opens.
                FillMenu(grid, (ContextMenuStrip)sender);
                // A menu that was empty when opening began starts cancelled on .NET Framework.
                e.Cancel = false;
            };
        }

        /// <summary>The exports the grid may offer now.</summary>
        public List<BaseExportDescription> AllowedExports(DataGridView grid)
        {
            GridViewPermissions permissions = DGVEPermissions.GridViewPermissions[grid.Name];
            // Exports are offered only while the General extension right holds. A grid with no
            // stored permissions counts as allowed, and one with stored permissions must not deny
            // Export.
            if (!DGVEPermissions.ExtensionPermissions[ExtensionProperty.General] || (permissions != null && !permissions[GridViewProperty.Export]))
                return new List<BaseExportDescription>();
            // A copy is returned, so callers cannot change the component's own list through it.
            return new List<BaseExportDescription>(descriptions);
        }

        public void Export(DataGridView grid, BaseExportDescription description, string exportFileName)
        {
            // This throws unless the exporter type has a public parameterless constructor and
            // implements IDGVEExporter.
            IDGVEExporter exporter = (IDGVEExporter)Activator.CreateInstance(description.ExporterType);
            exporter.Export(grid, exportFileName);
        }

        private void FillMenu(DataGridView grid, ContextMenuStrip menu)
        {
            // Only items tagged with this component are removed, which keeps repeated openings
            // from piling up duplicates. The loop walks backwards so that RemoveAt does not shift
            // entries it has not reached yet.
            for (int i = menu.Items.Count - 1; i >= 0; i--)
                if (menu.Items[i].Tag == this)
                    menu.Items.RemoveAt(i);
            List<ToolStripItem> added = new List<ToolStripItem>();
            foreach (BaseExportDescription description in AllowedExports(grid))
            {
                ToolStripMenuItem item = new ToolStripMenuItem(description.DisplayName, description.Image, (s, e) => AskAndExport(grid, description));
                item.ToolTipText = description.Description;
                item.Tag = this;
                added.Add(item);
            }
            // The permissions entry is added even when no export is allowed, so the rebuilt menu
            // always has at least one item.
            added.Add(new ToolStripMenuItem("Permessi...", null, (s, e) =>
            {
                EventHandler handler = PermissionsRequested;
                if (handler != null)
                    handler(grid, EventArgs.Empty);
            }) { Tag = this });
            menu.Items.AddRange(added.ToArray());
        }

        private void AskAndExport(DataGridView grid, BaseExportDescription description)
        {
            using (SaveFileDialog dialog = new SaveFileDialog())
            {
                dialog.Title = description.DisplayName;
                dialog.FileName = grid.Name + DGVEHtmlExportSettings.DefaultFileNameExtension;
                if (dialog.ShowDialog() == DialogResult.OK)
                    Export(grid, description, dialog.FileName);
            }
        }

        private readonly List<BaseExportDescription> descriptions = new List<BaseExportDescription> { new HtmlExportDescription() };
        private ContainerControl containerControl;
    }
}
