// Part of the image control stand-in: TIFF pages read and written with BitMiracle.LibTiff.NET,
// since libgdiplus can't save multi-page or 1-bit TIFF and reads every TIFF as 32-bit.
using System;
using System.Collections.Generic;
using BitMiracle.LibTiff.Classic;
using IMActX8;

namespace Stubs
{
    public static class TiffCodec
    {
        public static List<Page> Read(string path)
        {
            var pages = new List<Page>();
            using (Tiff tif = Tiff.Open(path, "r"))
            {
                if (tif == null) throw new System.IO.IOException("Can't read TIFF file " + path);
                do
                {
                    int w = tif.GetField(TiffTag.IMAGEWIDTH)[0].ToInt();
                    int h = tif.GetField(TiffTag.IMAGELENGTH)[0].ToInt();
                    FieldValue[] bps = tif.GetFieldDefaulted(TiffTag.BITSPERSAMPLE);
                    FieldValue[] spp = tif.GetFieldDefaulted(TiffTag.SAMPLESPERPIXEL);
                    FieldValue[] extra = tif.GetFieldDefaulted(TiffTag.EXTRASAMPLES);
                    FieldValue[] xres = tif.GetField(TiffTag.XRESOLUTION);
                    int[] raster = new int[w * h];
                    if (!tif.ReadRGBAImageOriented(w, h, raster, Orientation.TOPLEFT))
                        throw new System.IO.IOException("Can't decode TIFF page in " + path);
                    for (int i = 0; i < raster.Length; i++)
                    {
                        int p = raster[i];
                        raster[i] = unchecked((int)0xFF000000) | Tiff.GetR(p) << 16 | Tiff.GetG(p) << 8 | Tiff.GetB(p);
                    }
                    // Colour samples only: an extra (alpha) sample is not colour.
                    int depth = bps[0].ToInt() * (spp[0].ToInt() - (extra == null ? 0 : extra[0].ToInt()));
                    Page page = new Page(w, h, depth, xres == null ? 0 : (int)Math.Round(xres[0].ToDouble()), raster);
                    page.Tags = Tags(tif);
                    pages.Add(page);
                } while (tif.ReadDirectory());
            }
            return pages;
        }

        /// <summary>Every tag the current directory holds.</summary>
        private static List<ImageAttribute> Tags(Tiff tif)
        {
            var tags = new List<ImageAttribute>();
            foreach (TiffTag tag in Enum.GetValues(typeof(TiffTag)))
            {
                TiffFieldInfo info = tif.FindFieldInfo(tag, TiffType.ANY);
                FieldValue[] v = info == null || (int)tag >= 65000 ? null : tif.GetField(tag);
                if (v == null || v.Length == 0 || tags.Exists(t => t.Name == tag.ToString())) continue;
                tagDataType type;
                switch (info.Type)
                {
                    case TiffType.ASCII: type = tagDataType.String; break;
                    case TiffType.SHORT: case TiffType.SSHORT: type = tagDataType.Int16; break;
                    case TiffType.LONG: case TiffType.SLONG: case TiffType.IFD: type = tagDataType.Int32; break;
                    case TiffType.RATIONAL: case TiffType.SRATIONAL: type = tagDataType.Rational; break;
                    case TiffType.FLOAT: type = tagDataType.Float; break;
                    case TiffType.DOUBLE: type = tagDataType.Double; break;
                    default: type = tagDataType.Binary; break;
                }
                bool array = v.Length > 1 || v[0].Value is Array && !(v[0].Value is string);
                object value = type == tagDataType.String ? v[0].ToString() : v[v.Length - 1].Value;
                tags.Add(new ImageAttribute(tag.ToString(), type, value, array ? ImageAttribute.DataArray : 0));
            }
            return tags;
        }

        /// <summary>Writes the pages to a new file, or adds them to the file when append is set.</summary>
        public static void Write(string path, IEnumerable<Page> pages, enumCompression compression, bool append, IEnumerable<ImageAttribute> attributes = null)
        {
            using (Tiff tif = Tiff.Open(path, append && System.IO.File.Exists(path) ? "a" : "w"))
            {
                if (tif == null) throw new System.IO.IOException("Can't write TIFF file " + path);
                foreach (Page page in pages)
                {
                    WritePage(tif, page, compression);
                    foreach (ImageAttribute a in attributes ?? new ImageAttribute[0])
                    {
                        TiffTag tag;
                        if (a.Type == tagDataType.String && Enum.TryParse(a.Name, out tag) && tif.GetField(tag) == null)
                            tif.SetField(tag, Convert.ToString(a.Value));
                    }
                    tif.WriteDirectory();
                }
            }
        }

        private static void WritePage(Tiff tif, Page page, enumCompression compression)
        {
            int bits = page.Depth >= 24 ? 8 : page.Depth;
            int samples = page.Depth >= 24 ? 3 : 1;
            // Black and white pages are bilevel; other 2-colour pages keep their colours in a palette.
            bool bilevel = bits == 1 && Array.TrueForAll(page.Palette(), p => (p & 0xFFFFFF) == 0 || (p & 0xFFFFFF) == 0xFFFFFF);
            Compression c = Compression.LZW;
            switch (compression)
            {
                case enumCompression.None: c = Compression.NONE; break;
                case enumCompression.Packbits: c = Compression.PACKBITS; break;
                case enumCompression.Huffman: c = bilevel ? Compression.CCITTRLE : c; break;
                case enumCompression.Group3: c = bilevel ? Compression.CCITTFAX3 : c; break;
                case enumCompression.Group4: c = bilevel ? Compression.CCITTFAX4 : c; break;
            }
            tif.SetField(TiffTag.IMAGEWIDTH, page.Width);
            tif.SetField(TiffTag.IMAGELENGTH, page.Height);
            tif.SetField(TiffTag.BITSPERSAMPLE, bits);
            tif.SetField(TiffTag.SAMPLESPERPIXEL, samples);
            tif.SetField(TiffTag.PLANARCONFIG, PlanarConfig.CONTIG);
            tif.SetField(TiffTag.ROWSPERSTRIP, page.Height);
            tif.SetField(TiffTag.COMPRESSION, c);
            if (page.Dpi > 0)
            {
                tif.SetField(TiffTag.XRESOLUTION, (double)page.Dpi);
                tif.SetField(TiffTag.YRESOLUTION, (double)page.Dpi);
                tif.SetField(TiffTag.RESOLUTIONUNIT, ResUnit.INCH);
            }
            int[] palette = null;
            if (samples == 3)
                tif.SetField(TiffTag.PHOTOMETRIC, Photometric.RGB);
            else if (bilevel)
                tif.SetField(TiffTag.PHOTOMETRIC, Photometric.MINISWHITE);
            else
            {
                palette = page.Palette();
                int n = 1 << bits;
                short[] r = new short[n], g = new short[n], b = new short[n];
                for (int i = 0; i < palette.Length; i++)
                {
                    r[i] = (short)(((palette[i] >> 16) & 255) * 257);
                    g[i] = (short)(((palette[i] >> 8) & 255) * 257);
                    b[i] = (short)((palette[i] & 255) * 257);
                }
                tif.SetField(TiffTag.PHOTOMETRIC, Photometric.PALETTE);
                tif.SetField(TiffTag.COLORMAP, r, g, b);
            }
            var cache = new Dictionary<int, int>();
            byte[] row = new byte[(page.Width * bits * samples + 7) / 8];
            for (int y = 0; y < page.Height; y++)
            {
                Array.Clear(row, 0, row.Length);
                for (int x = 0; x < page.Width; x++)
                {
                    int p = page.Pixels[y * page.Width + x];
                    if (samples == 3)
                    {
                        row[x * 3] = (byte)(p >> 16); row[x * 3 + 1] = (byte)(p >> 8); row[x * 3 + 2] = (byte)p;
                    }
                    else if (bilevel)
                    {
                        if (Page.Luma(p) < 128) row[x / 8] |= (byte)(0x80 >> (x % 8));
                    }
                    else
                    {
                        int index = Page.Nearest(palette, p | unchecked((int)0xFF000000), cache);
                        row[x * bits / 8] |= (byte)(index << (8 - bits - x * bits % 8));
                    }
                }
                tif.WriteScanline(row, y);
            }
        }
    }
}
