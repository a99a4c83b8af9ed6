using System.Drawing;
using System.Resources;

namespace EvvaTo.Windows.Forms.Export.Html
{
    /// <summary>
    /// Typed access to Resource.resx.
    /// </summary>
    internal static class Resource
    {
        private static readonly ResourceManager resourceManager =
            new ResourceManager("EvvaTo.Windows.Forms.Export.Html.Resource", typeof(Resource).Assembly);

        internal static string DisplayName { get { return resourceManager.GetString("DisplayName"); } }
        internal static string Description { get { return resourceManager.GetString("Description"); } }
        internal static Bitmap html { get { return (Bitmap)resourceManager.GetObject("html"); } }
        internal static Icon html_ico { get { return (Icon)resourceManager.GetObject("html_ico"); } }
    }
}
