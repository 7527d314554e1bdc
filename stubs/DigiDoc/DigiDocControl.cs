// Stand-in for the DigiDoc ActiveX control (CLSID b797b7ee-44f3-4117-a61c-0ac4b39dbdee): a viewer
// of one page of a multi-page TIFF that edits the page in memory and writes it back, hosted by
// Stubs.DigiDoc.AxHost. Pages are 0-based. The members DigiStore does not call throw
// NotSupportedException. The scanner half is in DigiDocScanner.cs.
namespace Stubs.DigiDoc
{
    using System;
    using System.Drawing;
    using System.Drawing.Imaging;
    using System.IO;
    using System.Runtime.InteropServices;
    using System.Windows.Forms;
    using BitMiracle.LibTiff.Classic;
    using ProjectDigiDoc;

    public partial class DigiDocControl : Panel, _DigiDoc
    {
        private const double ZoomStep = 1.25;

        /// <summary>Handles of opened images are unique across all the controls.</summary>
        private static int lastHandle;

        private readonly PictureBox view = new PictureBox();
        private Page current;
        private int handle;
        private double zoom = 1;

        public DigiDocControl()
        {
            BackColor = SystemColors.AppWorkspace;
            AutoScroll = true;
            view.SizeMode = PictureBoxSizeMode.StretchImage;
            view.Visible = false;
            Controls.Add(view);
            ScanSaveOpt = ScanSaveOption.SinglePage;
            ScanPages = -1;
        }

        public string ScanFileName { get; set; }
        public short Brightness { get; set; }
        public short Contrast { get; set; }
        public short DPI { get; set; }
        public ScanSaveOption ScanSaveOpt { get; set; }
        public short ScanLeft { get; set; }
        public short ScanTop { get; set; }
        public short ScanRight { get; set; }
        public short ScanBottom { get; set; }
        public bool ScanShowUI { get; set; }
        public bool ScanUseADF { get; set; }
        public short ScanPages { get; set; }

        public bool ShowScrollBars
        {
            get { return AutoScroll; }
            set { AutoScroll = value; }
        }

        public string FileName
        {
            set { throw Unused("FileName"); }
        }

        /// <summary>The handle of the image that ReadImage opened; the control owns it.</summary>
        public int GetOpenedDIB
        {
            get
            {
                Current("GetOpenedDIB");
                return handle;
            }
        }

        public void ReadImage(string vstrFilePath, short vintPageNumber)
        {
            Page page = TiffPages.Read(vstrFilePath, vintPageNumber);
            Page old = current;
            current = page;
            handle = System.Threading.Interlocked.Increment(ref lastHandle);
            ShowPage();
            if (old != null)
            {
                old.Dispose();
            }
        }

        /// <summary>
        /// Fills in the size, compression, colour map (the photometric interpretation) and dpi of
        /// page vintPageNumber and, last, the page count: 0 when the file is missing or unreadable.
        /// </summary>
        public void GetTifInfo(ref string vstrFilePath, ref short vintPageNumber, ref int vlngWidth, ref int vlngHeight, ref short vintCompress, ref int vlngColorMap, ref short vintTotalPages, ref short vintResolution)
        {
            int count = 0;
            if (File.Exists(vstrFilePath))
            {
                try
                {
                    using (Tiff tif = TiffPages.Open(vstrFilePath, "r"))
                    {
                        count = tif.NumberOfDirectories();
                        tif.SetDirectory((short)Math.Max(0, Math.Min((int)vintPageNumber, count - 1)));
                        vlngWidth = tif.GetField(TiffTag.IMAGEWIDTH)[0].ToInt();
                        vlngHeight = tif.GetField(TiffTag.IMAGELENGTH)[0].ToInt();
                        vintCompress = unchecked((short)tif.GetFieldDefaulted(TiffTag.COMPRESSION)[0].ToInt());
                        vlngColorMap = TiffPages.ColourMap(tif);
                        vintResolution = (short)Math.Round(TiffPages.Dpi(tif));
                    }
                }
                catch (IOException)
                {
                    count = 0;
                }
            }
            vintTotalPages = (short)count;
        }

        /// <summary>
        /// Writes the current image into the file, creating it: appended at the end, or with
        /// vblnAppend False inserted at index vintPageNumber.
        /// </summary>
        public void WriteTif(ref string vstrFilePath, ref short vintCompress, ref short vintResolution, bool vblnAppend, ref short vintPageNumber)
        {
            Page page = Current("WriteTif");
            Compression compression = (Compression)unchecked((ushort)vintCompress);
            if (vblnAppend || vintPageNumber >= TiffPages.Count(vstrFilePath))
            {
                TiffPages.Append(vstrFilePath, page, compression, vintResolution);
            }
            else
            {
                TiffPages.Rewrite(vstrFilePath, Math.Max(0, (int)vintPageNumber), page, compression, vintResolution, -1);
            }
        }

        public void DeletePage(ref string vstrFilePath, short vintPage)
        {
            if (vintPage < 0 || vintPage >= TiffPages.Count(vstrFilePath))
            {
                throw new ArgumentOutOfRangeException("vintPage", vintPage, "There is no such page in " + vstrFilePath);
            }
            TiffPages.Rewrite(vstrFilePath, -1, null, Compression.NONE, 0, vintPage);
        }

        /// <summary>
        /// Turns the current image by a multiple of 90 degrees, counter-clockwise for positive
        /// degrees. Such turns leave no background, so the back colour is not needed.
        /// </summary>
        public void DoRotate(ref double vdblDegree, ref int vlngBackColor)
        {
            Page page = Current("DoRotate");
            double degree = ((vdblDegree % 360) + 360) % 360;
            if (degree % 90 != 0)
            {
                throw new ArgumentException("The DigiDoc stand-in turns pages by multiples of 90 degrees only.", "vdblDegree");
            }
            page.Image.RotateFlip(degree == 90 ? RotateFlipType.Rotate270FlipNone
                : degree == 180 ? RotateFlipType.Rotate180FlipNone
                : degree == 270 ? RotateFlipType.Rotate90FlipNone : RotateFlipType.RotateNoneFlipNone);
            ShowPage();
        }

        /// <summary>
        /// Crops the black scan border off the current image: rows and columns at the edges in
        /// which at most vlgTolerance percent of the pixels are not dark.
        /// </summary>
        public void RemoveBorder(ref int vlgTolerance)
        {
            Page page = Current("RemoveBorder");
            int w = page.Image.Width, h = page.Image.Height;
            int[] pixels = new int[w * h];
            BitmapData data = page.Image.LockBits(new Rectangle(0, 0, w, h), ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb);
            for (int y = 0; y < h; y++)
            {
                Marshal.Copy(data.Scan0 + y * data.Stride, pixels, y * w, w);
            }
            page.Image.UnlockBits(data);

            int tolerance = vlgTolerance;
            Func<int, int, int, int, bool> border = (x0, y0, dx, dy) =>
            {
                int length = dx == 1 ? w : h, light = 0;
                for (int i = 0; i < length; i++)
                {
                    if (TiffPages.Luminance(pixels[(y0 + i * dy) * w + x0 + i * dx]) >= 128)
                    {
                        light++;
                    }
                }
                return light * 100 <= length * tolerance;
            };
            int top = 0, bottom = h - 1, left = 0, right = w - 1;
            while (top <= bottom && border(0, top, 1, 0)) top++;
            while (bottom > top && border(0, bottom, 1, 0)) bottom--;
            while (left <= right && border(left, 0, 0, 1)) left++;
            while (right > left && border(right, 0, 0, 1)) right--;
            if (top > bottom || left > right || (top == 0 && left == 0 && bottom == h - 1 && right == w - 1))
            {
                return;
            }
            Bitmap cropped = page.Image.Clone(new Rectangle(left, top, right - left + 1, bottom - top + 1), PixelFormat.Format32bppArgb);
            Bitmap old = page.Image;
            page.Image = cropped;
            ShowPage();
            old.Dispose();
        }

        /// <summary>
        /// Writes the opened image vlnghDib as a single-page file whose format comes from the
        /// extension: BMP, JPG, PNG or GIF. vintResolution is not a dpi here (DigiStore passes 4),
        /// so the image keeps its own.
        /// </summary>
        public void WriteImageDIB(ref string vstrFilePath, ref int vlnghDib, ref short vintResolution, ref short vintPageNumber)
        {
            if (current == null || vlnghDib != handle)
            {
                throw new ArgumentException("No image is open under this handle.", "vlnghDib");
            }
            ImageFormat format;
            switch (Path.GetExtension(vstrFilePath).ToUpperInvariant())
            {
                case ".BMP": format = ImageFormat.Bmp; break;
                case ".JPG":
                case ".JPEG": format = ImageFormat.Jpeg; break;
                case ".PNG": format = ImageFormat.Png; break;
                case ".GIF": format = ImageFormat.Gif; break;
                default:
                    throw new NotSupportedException("The DigiDoc stand-in writes BMP, JPG, PNG and GIF files, not " + vstrFilePath);
            }
            if (current.Dpi > 0)
            {
                current.Image.SetResolution(current.Dpi, current.Dpi);
            }
            using (FileStream stream = new FileStream(vstrFilePath, FileMode.Create))
            {
                current.Image.Save(stream, format);
            }
        }

        public void SetAbsoluteZoomLevel(double vdblZoomLevel)
        {
            Zoom(vdblZoomLevel);
        }

        public void ZoomHeight()
        {
            Zoom((double)ClientSize.Height / Current("ZoomHeight").Image.Height);
        }

        public void ZoomWidth()
        {
            Zoom((double)ClientSize.Width / Current("ZoomWidth").Image.Width);
        }

        public void ZoomFit()
        {
            Page page = Current("ZoomFit");
            Zoom(Math.Min((double)ClientSize.Width / page.Image.Width, (double)ClientSize.Height / page.Image.Height));
        }

        public void ZoomIn()
        {
            Zoom(zoom * ZoomStep);
        }

        public void ZoomOut()
        {
            Zoom(zoom / ZoomStep);
        }

        private void Zoom(double level)
        {
            if (level > 0)
            {
                zoom = level;
                ShowPage();
            }
        }

        private Page Current(string member)
        {
            if (current == null)
            {
                throw new InvalidOperationException(member + ": no image has been read.");
            }
            return current;
        }

        private void ShowPage()
        {
            if (current == null)
            {
                return;
            }
            view.Image = current.Image;
            view.Size = new Size(Math.Max(1, (int)(current.Image.Width * zoom)), Math.Max(1, (int)(current.Image.Height * zoom)));
            view.Visible = true;
            PlacePage();
            view.Invalidate();
        }

        /// <summary>Centres the page while it is smaller than the viewer.</summary>
        private void PlacePage()
        {
            view.Location = new Point(Math.Max(0, (ClientSize.Width - view.Width) / 2) + AutoScrollPosition.X,
                Math.Max(0, (ClientSize.Height - view.Height) / 2) + AutoScrollPosition.Y);
        }

        protected override void OnResize(EventArgs eventargs)
        {
            base.OnResize(eventargs);
            PlacePage();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && current != null)
            {
                view.Image = null;
                current.Dispose();
                current = null;
            }
            base.Dispose(disposing);
        }

        private static NotSupportedException Unused(string member)
        {
            return new NotSupportedException(member + " is not used by DigiStore and the DigiDoc stand-in does not implement it.");
        }

        public void SetGrayScale(GrayScaleOption venumGrayScale) { throw Unused("SetGrayScale"); }
        public void GetTifInfoDIB(ref int vlgHhDib, ref int vlngWidth, ref int vlngHeight, ref short vintCompress, ref short vintResolution) { throw Unused("GetTifInfoDIB"); }
        public void FreeDIB(ref int vlnghDib) { throw Unused("FreeDIB"); }
        public void WriteImage(ref string vstrFilePath, ref short vintResolution, ref short vintPage, ref short vintErrorMode) { throw Unused("WriteImage"); }
        public void WriteTifDIB(ref string vstrFilePath, ref short vintCompress, ref short vintResolution, bool vblnAppend, ref short vintPageNumber, ref int vlghDib) { throw Unused("WriteTifDIB"); }
        public void DoRotateDIB(ref int vlnghDib, ref double vdblDegree, ref int vlngBackColor) { throw Unused("DoRotateDIB"); }
        public void SmoothingOpt(SmoothingOptEnum venumSmoothingOpt) { throw Unused("SmoothingOpt"); }
        public void PackTif() { throw Unused("PackTif"); }
    }
}
