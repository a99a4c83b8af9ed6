using System;
using System.Drawing;

namespace EvvaTo.Windows.Forms.Export
{
    /// <summary>
    /// Names an exporter with the texts and icons under which a grid offers it.
    /// </summary>
    public abstract class BaseExportDescription
    {
        protected BaseExportDescription(Type exporterType, string displayName, string description, Image image, Icon icon)
        {
            ExporterType = exporterType;
            DisplayName = displayName;
            Description = description;
            Image = image;
            Icon = icon;
        }

        public Type ExporterType { get; private set; }
        public string DisplayName { get; private set; }
        public string Description { get; private set; }
        public Image Image { get; private set; }
        public Icon Icon { get; private set; }
    }
}
