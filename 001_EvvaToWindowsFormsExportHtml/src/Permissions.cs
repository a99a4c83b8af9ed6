/*
 * Keeps rights as sets of denied properties, so anything never denied reads as granted. A single
 * static holder serves the whole process, with extension-wide rights plus per-grid rights looked
 * up by the grid's Name.
 */
using System.Collections.Generic;

namespace EvvaTo.Windows.Forms.Permissions
{
    public enum GridViewProperty
    {
        Theme, GridView, Sizing, Selection, DefaultCellStyle, AlternatingCellStyle, Headers,
        RowHeaders, ColumnHeaders, Borders, Export, Find, Print
    }

    public enum ExtensionProperty
    {
        General, ExportThemes, ImportThemes, EditSettings, EditAdvancedSttings
    }

    /// <summary>
    /// The rights of one grid, by property; every right is granted until it is taken away.
    /// </summary>
    public class GridViewPermissions
    {
        public bool this[GridViewProperty property]
        {
            get { return !denied.Contains(property); }
            // Granting removes the property from the denied set and denying adds it. Repeating
            // either has no further effect, because the HashSet ignores duplicate adds and
            // removals of missing entries.
            set { if (value) denied.Remove(property); else denied.Add(property); }
        }

        private readonly HashSet<GridViewProperty> denied = new HashSet<GridViewProperty>();
    }

    public class GridViewPermissionsCollection
    {
        /// <summary>The grid's rights, or null when the grid has none stored.</summary>
        public GridViewPermissions this[string gridName]
        {
            get
            {
                GridViewPermissions permissions;
                // An unknown name gives null rather than throwing, and AllowedExports reads null
                // as no restrictions.
                return grids.TryGetValue(gridName, out permissions) ? permissions : null;
            }
        }

        public GridViewPermissions Add(string gridName)
        {
            GridViewPermissions permissions = new GridViewPermissions();
            // An existing entry under the same name is replaced by a fresh one with every right
            // granted.
            grids[gridName] = permissions;
            return permissions;
        }

        private readonly Dictionary<string, GridViewPermissions> grids = new Dictionary<string, GridViewPermissions>();
    }

    public class ExtensionPermissions
    {
        public bool this[ExtensionProperty property]
        {
            get { return !denied.Contains(property); }
            set { if (value) denied.Remove(property); else denied.Add(property); }
        }

        private readonly HashSet<ExtensionProperty> denied = new HashSet<ExtensionProperty>();
    }

    /// <summary>
    /// The rights of the extension, global and per grid, for the running program.
    /// </summary>
    public static class DGVEPermissions
    {
        public static GridViewPermissionsCollection GridViewPermissions { get { return gridViewPermissions; } }

        public static ExtensionPermissions ExtensionPermissions { get { return extensionPermissions; } }

        /// <summary>
        /// These instances last for the whole process, so rights set anywhere, including in tests,
        /// stay in force for every later caller.
        /// </summary>
        private static readonly GridViewPermissionsCollection gridViewPermissions = new GridViewPermissionsCollection();
        private static readonly ExtensionPermissions extensionPermissions = new ExtensionPermissions();
    }
}
