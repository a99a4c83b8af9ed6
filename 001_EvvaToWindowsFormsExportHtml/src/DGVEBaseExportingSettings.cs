/*
 * Holds the target path for an export and reports changes to it through PropertyChanged.
 * DirectoryName is worked out from that path on each read. Derived settings supply Clone and
 * extend CopyTo to carry their own values.
 */
using System;
using System.ComponentModel;
using System.IO;

namespace EvvaTo.Windows.Forms.Export
{
    /// <summary>
    /// Settings shared by every exporter: the target file and its folder, with change notification.
    /// </summary>
    public abstract class DGVEBaseExportingSettings : INotifyPropertyChanged, ICloneable
    {
        public event PropertyChangedEventHandler PropertyChanged;

        public static string DefaultDirectoryName
        {
            get { return Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments); }
        }

        public string ExportFileName
        {
            get { return exportFileName; }
            set
            {
                // Null or empty names are rejected before any state changes, so once set the field
                // always holds a non-empty name.
                if (string.IsNullOrEmpty(value))
                    throw new ArgumentOutOfRangeException("value", "The 'value' cannot be null or empty string.");
                // Assigning the same name again raises no event.
                if (value != exportFileName)
                {
                    exportFileName = value;
                    OnPropertyChanged(new PropertyChangedEventArgs("ExportFileName"));
                }
            }
        }

        public string DirectoryName { get { return Path.GetDirectoryName(ExportFileName); } }

        protected void OnPropertyChanged(PropertyChangedEventArgs e)
        {
            // Reading the delegate once into a local means the null check and the call use the
            // same handler list.
            PropertyChangedEventHandler handler = PropertyChanged;
            if (handler != null)
                handler(this, e);
        }

        public abstract object Clone();

        public virtual void CopyTo(object toBeCopiedTo)
        {
            // Anything that is not a settings object is ignored. Only the file name is copied
            // here, and it goes through the setter, so the target raises its own change event.
            DGVEBaseExportingSettings settings = toBeCopiedTo as DGVEBaseExportingSettings;
            if (settings != null)
                settings.ExportFileName = ExportFileName;
        }

        private string exportFileName;
    }
}
