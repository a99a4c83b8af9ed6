/*
 * Pairs the HTML exporter type with its resource display name, description and icons through the
 * base description.
 */
using System.Windows.Forms;

namespace EvvaTo.Windows.Forms.Export.Html
{
    public sealed class HtmlExportDescription : BaseExportDescription
    {
        public HtmlExportDescription()
            : base(typeof(DGVEHtmlExporter), Resource.DisplayName, Resource.Description, Resource.html, Resource.html_ico)
        { }
    }
}
