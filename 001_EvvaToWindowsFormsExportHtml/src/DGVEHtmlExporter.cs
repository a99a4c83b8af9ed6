/*
 * Writes a DataGridView as one HTML page: the headers of the visible columns, then one table row
 * per data row. Text cells are HTML-encoded, and image cells are saved as PNG files in an images
 * folder and linked by a relative path. The settings supply the file and image locations. The
 * overload that takes a file name sets it and then runs the same export.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Net;
using System.Text;
using System.Windows.Forms;

namespace EvvaTo.Windows.Forms.Export
{
    /// <summary>
    /// What DataGridViewExtensionComponent runs for the export a description names.
    /// </summary>
    public interface IDGVEExporter
    {
        /// <summary>
        /// The component creates implementations by type, so each one needs a public parameterless
        /// constructor.
        /// </summary>
        void Export(DataGridView dataGridView, string exportFileName);
    }
}

namespace EvvaTo.Windows.Forms.Export.Html
{
    /// <summary>
    /// Writes a grid as an HTML table: the visible column headers, then each row's cells as shown.
    /// </summary>
    public sealed class DGVEHtmlExporter : IDGVEExporter
    {
        /// <summary>
        /// Starts from fresh default settings, which is what an exporter created by type gets.
        /// </summary>
        public DGVEHtmlExporter() : this(new DGVEHtmlExportSettings()) { }

        public DGVEHtmlExporter(DGVEHtmlExportSettings settings)
        {
            Settings = settings;
        }

        public DGVEHtmlExportSettings Settings { get; private set; }

        public void Export(DataGridView dataGridView, string exportFileName)
        {
            // The setter throws ArgumentOutOfRangeException on a null or empty name before
            // anything is written.
            Settings.ExportFileName = exportFileName;
            Export(dataGridView);
        }

        public void Export(DataGridView dataGridView)
        {
            Directory.CreateDirectory(Settings.DirectoryName);
            StringBuilder html = new StringBuilder();
            html.AppendLine("<html><head><meta charset=\"utf-8\"><title>" + WebUtility.HtmlEncode(dataGridView.Name) + "</title></head><body>");
            html.AppendLine("<table border=\"1\">");
            html.Append("<tr>");
            // Columns and row.Cells are both walked by column index, so each cell lands under its
            // own header even when the columns are displayed in another order.
            foreach (DataGridViewColumn column in dataGridView.Columns)
                if (column.Visible)
                    html.Append("<th>" + WebUtility.HtmlEncode(column.HeaderText) + "</th>");
            html.AppendLine("</tr>");
            int image = 0;
            foreach (DataGridViewRow row in dataGridView.Rows)
            {
                if (row.IsNewRow)
                    continue;
                html.Append("<tr>");
                foreach (DataGridViewCell cell in row.Cells)
                {
                    if (!cell.OwningColumn.Visible)
                        continue;
                    Image picture = cell.FormattedValue as Image;
                    if (picture != null)
                    {
                        Directory.CreateDirectory(Settings.ImagesDirectoryPath);
                        // One counter runs across the whole grid: the first image anywhere is
                        // image1.png, the second is image2.png, and so on.
                        string name = "image" + (++image) + ".png";
                        picture.Save(Path.Combine(Settings.ImagesDirectoryPath, name), ImageFormat.Png);
                        html.Append("<td><img src=\"" + Settings.ImagesDirectoryName + "/" + name + "\"></td>");
                    }
                    else
                        html.Append("<td>" + WebUtility.HtmlEncode(Convert.ToString(cell.FormattedValue)) + "</td>");
                }
                html.AppendLine("</tr>");
            }
            html.AppendLine("</table></body></html>");
            File.WriteAllText(Settings.ExportFileName, html.ToString(), Encoding.UTF8);
        }
    }
}
