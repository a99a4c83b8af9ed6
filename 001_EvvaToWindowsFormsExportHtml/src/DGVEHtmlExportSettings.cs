/*
 * Holds the settings for HTML export. The output path defaults to Export.html under the base
 * class's default directory, and an images subfolder name is resolved beside that export file.
 * Copying goes through CopyTo, which sets the images folder name on another instance of this type
 * and then lets the base class copy its own values. Both the copy constructor and Clone rely on
 * it. Changing the images folder name raises PropertyChanged.
 */
using System;
using System.ComponentModel;
using System.IO;

namespace EvvaTo.Windows.Forms.Export.Html
{
    public sealed class DGVEHtmlExportSettings : DGVEBaseExportingSettings
    {
        #region Constructor(s)

        public DGVEHtmlExportSettings()
        {
            // The static extension ".html" is appended to "Export", so the default path ends in
            // Export.html inside DefaultDirectoryName.
            ExportFileName = Path.Combine(DefaultDirectoryName, "Export" + DefaultFileNameExtension);
            // This assigns the field directly, so building a new instance raises no
            // PropertyChanged.
            imagesDirectoryName = DefaultImageDirectoryName;
        }

        public DGVEHtmlExportSettings(DGVEHtmlExportSettings toBeCopiedFrom)
            : this()
        {
            if (toBeCopiedFrom == null)
                throw new ArgumentNullException("toBeCopiedFrom", "Cannot be null.");

            // This runs after this(), so the defaults are set first and then overwritten by the
            // source's values.
            toBeCopiedFrom.CopyTo(this);
        }

        #endregion Constructor(s)

        #region Properties

        public string ImagesDirectoryName
        {
            get
            {
                return imagesDirectoryName;
            }
            set
            {
                // Null and empty names are rejected, but whitespace-only names pass.
                if (string.IsNullOrEmpty(value))
                    throw new ArgumentOutOfRangeException("value", "The 'value' cannot be null or empty string.");
                if (value != imagesDirectoryName)
                {
                    imagesDirectoryName = value;
                    OnPropertyChanged(new PropertyChangedEventArgs("ImagesDirectoryName"));
                }
            }
        }

        /// <summary>
        /// This is computed on every read, so it follows later changes to DirectoryName or
        /// ImagesDirectoryName.
        /// </summary>
        public string ImagesDirectoryPath { get { return Path.Combine(DirectoryName, ImagesDirectoryName); } }

        #endregion Properties

        #region Methods

        public override object Clone()
        {
            return new DGVEHtmlExportSettings(this);
        }

        public override void CopyTo(object toBeCopiedTo)
        {
            DGVEHtmlExportSettings exportSettings = toBeCopiedTo as DGVEHtmlExportSettings;
            // Targets of any other type skip this step but still get the base settings copied.
            if (exportSettings != null)
                exportSettings.ImagesDirectoryName = ImagesDirectoryName;
            base.CopyTo(toBeCopiedTo);
        }

        #endregion Methods

        #region Fields

        private string imagesDirectoryName;
        public static readonly string DefaultImageDirectoryName = "Images";
        public static readonly string DefaultFileNameExtension = ".html";

        #endregion Fields
    }
}
