// Part of the stand-in for the DigiDoc ActiveX control: the pages of multi-page TIFF files, read
// and written through BitMiracle.LibTiff.NET (libgdiplus cannot assemble a multi-page TIFF).
// A page is held as a 32-bit bitmap together with what it is stored as: bilevel, grey or RGB,
// its compression and its dpi, so that it is written back as it was read.
namespace Stubs.DigiDoc
{
    using System;
    using System.Drawing;
    using System.Drawing.Imaging;
    using System.IO;
    using System.Runtime.InteropServices;
    using BitMiracle.LibTiff.Classic;

    internal enum PageKind
    {
        Bilevel,
        Grey,
        Rgb,
    }

    internal sealed class Page : IDisposable
    {
        public Bitmap Image;
        public PageKind Kind;
        public Compression Compression;
        public float Dpi;

        public void Dispose()
        {
            Image.Dispose();
        }
    }

    internal static class TiffPages
    {
        /// <summary>Keeps LibTiff's last error for the exception; warnings are dropped.</summary>
        private sealed class Errors : TiffErrorHandler
        {
            [ThreadStatic]
            public static string Last;

            public override void ErrorHandler(Tiff tif, string method, string format, params object[] args)
            {
                Last = method + ": " + string.Format(format, args);
            }

            public override void WarningHandler(Tiff tif, string method, string format, params object[] args)
            {
            }
        }

        static TiffPages()
        {
            Tiff.SetErrorHandler(new Errors());
        }

        public static Tiff Open(string path, string mode)
        {
            Errors.Last = null;
            Tiff tif = Tiff.Open(path, mode);
            if (tif == null)
            {
                throw new IOException("Cannot open the TIFF file " + path + ". " + Errors.Last);
            }
            return tif;
        }

        /// <summary>Number of pages, or 0 for a file that is missing or not a TIFF.</summary>
        public static int Count(string path)
        {
            if (!File.Exists(path))
            {
                return 0;
            }
            try
            {
                using (Tiff tif = Open(path, "r"))
                {
                    return tif.NumberOfDirectories();
                }
            }
            catch (IOException)
            {
                return 0;
            }
        }

        public static Page Read(string path, int index)
        {
            using (Tiff tif = Open(path, "r"))
            {
                return Read(tif, index);
            }
        }

        public static Page Read(Tiff tif, int index)
        {
            if (index < 0 || index >= tif.NumberOfDirectories() || !tif.SetDirectory((short)index))
            {
                throw new ArgumentOutOfRangeException("index", index, "There is no such page in " + tif.FileName());
            }
            int w = tif.GetField(TiffTag.IMAGEWIDTH)[0].ToInt();
            int h = tif.GetField(TiffTag.IMAGELENGTH)[0].ToInt();
            int[] raster = new int[w * h];
            if (!tif.ReadRGBAImageOriented(w, h, raster, Orientation.TOPLEFT))
            {
                throw new IOException("Cannot read page " + index + " of " + tif.FileName() + ". " + Errors.Last);
            }
            // LibTiff packs R in the low byte; a 32bppArgb bitmap keeps B there.
            for (int i = 0; i < raster.Length; i++)
            {
                int p = raster[i];
                raster[i] = (int)(((uint)p & 0xFF00FF00u) | (uint)((p & 0xFF) << 16) | (uint)((p >> 16) & 0xFF));
            }
            Bitmap bmp = new Bitmap(w, h, PixelFormat.Format32bppArgb);
            BitmapData data = bmp.LockBits(new Rectangle(0, 0, w, h), ImageLockMode.WriteOnly, PixelFormat.Format32bppArgb);
            for (int y = 0; y < h; y++)
            {
                Marshal.Copy(raster, y * w, data.Scan0 + y * data.Stride, w);
            }
            bmp.UnlockBits(data);

            Page page = new Page { Image = bmp };
            int bits = Field(tif, TiffTag.BITSPERSAMPLE, 1);
            Photometric photometric = (Photometric)Field(tif, TiffTag.PHOTOMETRIC, 0);
            if (Field(tif, TiffTag.SAMPLESPERPIXEL, 1) == 1 && (photometric == Photometric.MINISWHITE || photometric == Photometric.MINISBLACK))
            {
                page.Kind = bits == 1 ? PageKind.Bilevel : PageKind.Grey;
            }
            else
            {
                page.Kind = PageKind.Rgb;
            }
            page.Compression = (Compression)Field(tif, TiffTag.COMPRESSION, 1);
            page.Dpi = Dpi(tif);
            return page;
        }

        /// <summary>Photometric interpretation of a page, which GetTifInfo reports as its colour map.</summary>
        public static int ColourMap(Tiff tif)
        {
            return Field(tif, TiffTag.PHOTOMETRIC, 0);
        }

        public static float Dpi(Tiff tif)
        {
            FieldValue[] res = tif.GetField(TiffTag.XRESOLUTION);
            if (res == null)
            {
                return 0;
            }
            return Field(tif, TiffTag.RESOLUTIONUNIT, 2) == 3 ? res[0].ToFloat() * 2.54f : res[0].ToFloat();
        }

        private static int Field(Tiff tif, TiffTag tag, int missing)
        {
            FieldValue[] v = tif.GetFieldDefaulted(tag);
            return v == null ? missing : v[0].ToInt();
        }

        /// <summary>
        /// Writes the page as the next page of the file open for writing, with the compression and
        /// dpi given; a compression that does not suit the page's kind gives way to its own, and a
        /// dpi of 0 keeps its own.
        /// </summary>
        public static void Write(Tiff tif, Page page, Compression compression, float dpi)
        {
            int w = page.Image.Width, h = page.Image.Height;
            if (!Suits(compression, page.Kind))
            {
                compression = Suits(page.Compression, page.Kind) ? page.Compression : Compression.LZW;
            }
            if (dpi <= 0)
            {
                dpi = page.Dpi;
            }
            int samples = page.Kind == PageKind.Rgb ? 3 : 1;
            tif.SetField(TiffTag.SUBFILETYPE, FileType.PAGE);
            tif.SetField(TiffTag.IMAGEWIDTH, w);
            tif.SetField(TiffTag.IMAGELENGTH, h);
            tif.SetField(TiffTag.BITSPERSAMPLE, page.Kind == PageKind.Bilevel ? 1 : 8);
            tif.SetField(TiffTag.SAMPLESPERPIXEL, samples);
            tif.SetField(TiffTag.PHOTOMETRIC, page.Kind == PageKind.Rgb ? Photometric.RGB
                : page.Kind == PageKind.Grey ? Photometric.MINISBLACK : Photometric.MINISWHITE);
            tif.SetField(TiffTag.PLANARCONFIG, PlanarConfig.CONTIG);
            tif.SetField(TiffTag.COMPRESSION, compression);
            if (compression == Compression.JPEG)
            {
                tif.SetField(TiffTag.JPEGQUALITY, 90);
            }
            tif.SetField(TiffTag.ROWSPERSTRIP, h);
            if (dpi > 0)
            {
                tif.SetField(TiffTag.XRESOLUTION, dpi);
                tif.SetField(TiffTag.YRESOLUTION, dpi);
                tif.SetField(TiffTag.RESOLUTIONUNIT, ResUnit.INCH);
            }

            int[] pixels = new int[w * h];
            BitmapData data = page.Image.LockBits(new Rectangle(0, 0, w, h), ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb);
            for (int y = 0; y < h; y++)
            {
                Marshal.Copy(data.Scan0 + y * data.Stride, pixels, y * w, w);
            }
            page.Image.UnlockBits(data);

            byte[] line = new byte[page.Kind == PageKind.Bilevel ? (w + 7) / 8 : w * samples];
            for (int y = 0; y < h; y++)
            {
                Array.Clear(line, 0, line.Length);
                for (int x = 0; x < w; x++)
                {
                    int p = pixels[y * w + x];
                    int r = (p >> 16) & 0xFF, g = (p >> 8) & 0xFF, b = p & 0xFF;
                    if (page.Kind == PageKind.Rgb)
                    {
                        line[x * 3] = (byte)r;
                        line[x * 3 + 1] = (byte)g;
                        line[x * 3 + 2] = (byte)b;
                    }
                    else if (page.Kind == PageKind.Grey)
                    {
                        line[x] = Luminance(p);
                    }
                    else if (Luminance(p) < 128)
                    {
                        line[x >> 3] |= (byte)(0x80 >> (x & 7));
                    }
                }
                if (!tif.WriteScanline(line, y))
                {
                    throw new IOException("Cannot write " + tif.FileName() + ". " + Errors.Last);
                }
            }
            if (!tif.WriteDirectory())
            {
                throw new IOException("Cannot write " + tif.FileName() + ". " + Errors.Last);
            }
        }

        public static byte Luminance(int argb)
        {
            return (byte)((((argb >> 16) & 0xFF) * 299 + ((argb >> 8) & 0xFF) * 587 + (argb & 0xFF) * 114) / 1000);
        }

        private static bool Suits(Compression c, PageKind kind)
        {
            switch (c)
            {
                case Compression.CCITTRLE:
                case Compression.CCITTFAX3:
                case Compression.CCITTFAX4:
                    return kind == PageKind.Bilevel;
                case Compression.JPEG:
                    return kind != PageKind.Bilevel;
                case Compression.NONE:
                case Compression.LZW:
                case Compression.PACKBITS:
                case Compression.DEFLATE:
                case Compression.ADOBE_DEFLATE:
                    return true;
                default:
                    return false;
            }
        }

        /// <summary>Appends the page at the end of the file, creating it when it does not exist.</summary>
        public static void Append(string path, Page page, Compression compression, float dpi)
        {
            using (Tiff tif = Open(path, File.Exists(path) ? "a" : "w"))
            {
                Write(tif, page, compression, dpi);
            }
        }

        /// <summary>
        /// Writes the file again with the page inserted at index insertAt (when given) and the
        /// page at index removeAt left out (when not -1); other pages keep their compression and dpi.
        /// </summary>
        public static void Rewrite(string path, int insertAt, Page insert, Compression compression, float dpi, int removeAt)
        {
            string temp = path + ".tmp";
            using (Tiff src = Open(path, "r"))
            using (Tiff dst = Open(temp, "w"))
            {
                int count = src.NumberOfDirectories();
                for (int i = 0; i <= count; i++)
                {
                    if (insert != null && i == insertAt)
                    {
                        Write(dst, insert, compression, dpi);
                    }
                    if (i < count && i != removeAt)
                    {
                        using (Page page = Read(src, i))
                        {
                            Write(dst, page, page.Compression, page.Dpi);
                        }
                    }
                }
            }
            File.Delete(path);
            File.Move(temp, path);
        }
    }
}
