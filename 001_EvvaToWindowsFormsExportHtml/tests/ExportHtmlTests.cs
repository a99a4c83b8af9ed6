/*
 * Checks the HTML settings' defaults, their copying and cloning, a full export of a grid through
 * the component, and that a grid denied Export is offered nothing.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using EvvaTo.Windows.DataGridViewExtension;
using EvvaTo.Windows.Forms.Export.Html;
using EvvaTo.Windows.Forms.Permissions;
using Xunit;

public class ExportHtmlTests
{
    [Fact]
    public void SettingsDefaultToExportHtmlAndImagesInTheDocumentsFolder()
    {
        var settings = new DGVEHtmlExportSettings();
        Assert.Equal(Path.Combine(DGVEHtmlExportSettings.DefaultDirectoryName, "Export.html"), settings.ExportFileName);
        Assert.Equal(DGVEHtmlExportSettings.DefaultDirectoryName, settings.DirectoryName);
        // The images folder sits beside the exported file under the default name Images.
        Assert.Equal(Path.Combine(DGVEHtmlExportSettings.DefaultDirectoryName, "Images"), settings.ImagesDirectoryPath);
        Assert.Throws<ArgumentOutOfRangeException>(() => settings.ImagesDirectoryName = "");
    }

    [Fact]
    public void CopyCarriesFileAndImagesFolderAndRaisesTheChangeEvent()
    {
        var source = new DGVEHtmlExportSettings { ExportFileName = Path.Combine("out", "a.html"), ImagesDirectoryName = "Foto" };
        var target = new DGVEHtmlExportSettings();
        var changed = new List<string>();
        target.PropertyChanged += (s, e) => changed.Add(e.PropertyName);
        source.CopyTo(target);
        // The events arrive in copy order: the images folder name first, then the file name.
        Assert.Equal(new[] { "ImagesDirectoryName", "ExportFileName" }, changed);
        // The images path joins the copied file's folder, out, with the copied folder name, Foto.
        Assert.Equal(Path.Combine("out", "Foto"), target.ImagesDirectoryPath);

        var clone = (DGVEHtmlExportSettings)source.Clone();
        Assert.Equal(source.ExportFileName, clone.ExportFileName);
        Assert.Throws<ArgumentNullException>(() => new DGVEHtmlExportSettings(null));
    }

    [Fact]
    public void ExportWritesHeadersRowsAndImagesOfTheGrid()
    {
        string folder = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"));
        using (var grid = new DataGridView { Name = "Griglia", AllowUserToAddRows = false })
        using (var form = new Form())
        {
            form.Controls.Add(grid);
            grid.Columns.Add("Nome", "Nome");
            grid.Columns.Add(new DataGridViewImageColumn { Name = "Foto", HeaderText = "Foto" });
            grid.Rows.Add("Rossi <Mario>", new Bitmap(2, 2));
            form.Show();
            var component = new DataGridViewExtensionComponent();
            // No permissions are stored for Griglia and the component knows only the HTML
            // description, so exactly one export is allowed.
            var html = Assert.Single(component.AllowedExports(grid));
            // The temp folder does not exist yet, and the exporter creates it before writing.
            component.Export(grid, html, Path.Combine(folder, "griglia.html"));
            form.Close();
        }
        string text = File.ReadAllText(Path.Combine(folder, "griglia.html"));
        Assert.Contains("<th>Nome</th>", text);
        // The angle brackets in the cell text must come out encoded.
        Assert.Contains("<td>Rossi &lt;Mario&gt;</td>", text);
        // The page links the image by a path relative to its own folder, and numbering starts at
        // image1.
        Assert.Contains("<img src=\"Images/image1.png\">", text);
        Assert.True(File.Exists(Path.Combine(folder, "Images", "image1.png")));
        Directory.Delete(folder, true);
    }

    [Fact]
    public void AGridWhoseExportIsDeniedOffersNoExport()
    {
        using (var grid = new DataGridView { Name = "Negata" })
        {
            var component = new DataGridViewExtensionComponent();
            // No other test uses this name, so the static permissions hold nothing for it before
            // the denial, and the denial does not touch the Griglia export.
            Assert.Null(DGVEPermissions.GridViewPermissions["Negata"]);
            DGVEPermissions.GridViewPermissions.Add("Negata")[GridViewProperty.Export] = false;
            Assert.Empty(component.AllowedExports(grid));
            Assert.Equal("Esporta in HTML", new HtmlExportDescription().DisplayName);
        }
    }
}
