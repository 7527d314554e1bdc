// Stand-in for the scanner behind the DigiDoc ActiveX control. The one source is a document
// feeder whose paper is the pages of the TIFF file that the environment variable
// DIGIDOC_SCANNER_SOURCE names; without it the scanner is not connected. The pages come as they
// are in that file: DPI, Brightness, Contrast, ScanShowUI and the scan area are kept as settings.
namespace Stubs.DigiDoc
{
    using System;
    using System.Drawing;
    using System.IO;
    using System.Windows.Forms;
    using BitMiracle.LibTiff.Classic;
    using ProjectDigiDoc;

    public partial class DigiDocControl
    {
        public const string SourceVariable = "DIGIDOC_SCANNER_SOURCE";

        private static string Source()
        {
            string source = Environment.GetEnvironmentVariable(SourceVariable);
            if (string.IsNullOrEmpty(source) || !File.Exists(source))
            {
                throw new InvalidOperationException("The scanner is not connected.");
            }
            return source;
        }

        public void SelectSource(bool vblnScanSource)
        {
            string source = Source();
            using (Form dialog = new Form())
            {
                dialog.Text = "Select Source";
                dialog.FormBorderStyle = FormBorderStyle.FixedDialog;
                dialog.MinimizeBox = false;
                dialog.MaximizeBox = false;
                dialog.StartPosition = FormStartPosition.CenterParent;
                dialog.ClientSize = new Size(320, 130);
                ListBox sources = new ListBox();
                sources.Dock = DockStyle.Fill;
                sources.Items.Add("Document feeder (" + Path.GetFileName(source) + ")");
                sources.SelectedIndex = 0;
                Button select = new Button();
                select.Text = "Select";
                select.Dock = DockStyle.Bottom;
                select.DialogResult = DialogResult.OK;
                dialog.Controls.Add(sources);
                dialog.Controls.Add(select);
                dialog.AcceptButton = select;
                dialog.ShowDialog(this);
            }
        }

        /// <summary>
        /// Scans into ScanFileName + ".tif": the first sheet, or with ScanUseADF every sheet in the
        /// feeder (at most ScanPages when that is above 0). MultiPageOverWrite replaces the file;
        /// the other options add the pages at its end.
        /// </summary>
        public void ScanIn()
        {
            string source = Source();
            string target = ScanFileName + ".tif";
            using (Tiff paper = TiffPages.Open(source, "r"))
            {
                int sheets = paper.NumberOfDirectories();
                if (!ScanUseADF)
                {
                    sheets = 1;
                }
                else if (ScanPages > 0)
                {
                    sheets = Math.Min(sheets, ScanPages);
                }
                if (ScanSaveOpt == ScanSaveOption.MultiPageOverWrite && File.Exists(target))
                {
                    File.Delete(target);
                }
                for (int i = 0; i < sheets; i++)
                {
                    using (Page page = TiffPages.Read(paper, i))
                    {
                        TiffPages.Append(target, page, page.Compression, page.Dpi);
                    }
                }
            }
        }
    }
}
