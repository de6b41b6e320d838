// Stand-in for the Windows TIFF library component (BITiff): loads one page of a TIFF file into a
// DIB and saves a DIB as a TIFF page (appending to a file that exists), through LibTiff.NET.
using System;
using System.Drawing;
using System.IO;
using System.Runtime.InteropServices;
using BitMiracle.LibTiff.Classic;

namespace Stubs
{
    [Guid("2324B5B7-D3EF-464C-BB35-06EFF8F11EB3"), ProgId("BITIFF.BITiffCtrl.1"), ComVisible(true)]
    public class BITiff
    {
        public const short COMPRESSION_NONE = 201, COMPRESSION_PACKBITS = 202, COMPRESSION_G4 = 208;

        public long LoadTiffIntoDIB(string fileName, short image, bool dialog)
        {
            try
            {
                using (FileStream fs = new FileStream(fileName, FileMode.Open, FileAccess.Read))
                using (Tiff tif = Tiff.ClientOpen(fileName, "r", fs, new TiffStream()))
                {
                    if (tif == null || image < 0 || !tif.SetDirectory(image))
                        return 0;
                    int w = tif.GetField(TiffTag.IMAGEWIDTH)[0].ToInt();
                    int h = tif.GetField(TiffTag.IMAGELENGTH)[0].ToInt();
                    FieldValue[] bps = tif.GetField(TiffTag.BITSPERSAMPLE);
                    FieldValue[] spp = tif.GetField(TiffTag.SAMPLESPERPIXEL);
                    int bits = bps == null ? 1 : bps[0].ToInt();
                    int samples = spp == null ? 1 : spp[0].ToInt();
                    int bpp = samples == 1 && bits == 1 ? 1 : samples == 1 && bits == 8 ? 8 : 24;
                    float dpiX = Resolution(tif, TiffTag.XRESOLUTION), dpiY = Resolution(tif, TiffTag.YRESOLUTION);
                    int[] raster = new int[w * h];
                    if (!tif.ReadRGBAImageOriented(w, h, raster, Orientation.TOPLEFT))
                        return 0;
                    byte[] px = new byte[w * h * 4];
                    for (int i = 0; i < raster.Length; i++)
                    {
                        px[i * 4] = (byte)Tiff.GetB(raster[i]);
                        px[i * 4 + 1] = (byte)Tiff.GetG(raster[i]);
                        px[i * 4 + 2] = (byte)Tiff.GetR(raster[i]);
                        px[i * 4 + 3] = 255;
                    }
                    return Dibs.Add(Dibs.FromBgra(px, w, h, bpp, dpiX, dpiY));
                }
            }
            catch (IOException) { return 0; }
            catch (UnauthorizedAccessException) { return 0; }
        }

        private static float Resolution(Tiff tif, TiffTag tag)
        {
            FieldValue[] v = tif.GetField(tag);
            return v == null ? 0 : v[0].ToFloat();
        }

        /// <summary>Writes the DIB as a page: 201 uncompressed, 202 PackBits, 208 CCITT G4 (1 bit only).</summary>
        public bool SaveDIBInTiffFormat(string fileName, long dib, short compression, bool dialog)
        {
            Bitmap bmp = Dibs.Get(dib);
            if (bmp == null)
                return false;
            int bpp = Dibs.BitsPerPixel(bmp);
            Compression comp = compression == COMPRESSION_PACKBITS ? Compression.PACKBITS
                : compression == COMPRESSION_G4 && bpp == 1 ? Compression.CCITTFAX4 : Compression.NONE;
            int w = bmp.Width, h = bmp.Height;
            byte[] px = Dibs.ToBgra(bmp);
            try
            {
                bool append = File.Exists(fileName);
                using (FileStream fs = new FileStream(fileName, append ? FileMode.Open : FileMode.Create, FileAccess.ReadWrite))
                using (Tiff tif = Tiff.ClientOpen(fileName, append ? "a" : "w", fs, new TiffStream()))
                {
                    if (tif == null)
                        return false;
                    tif.SetField(TiffTag.IMAGEWIDTH, w);
                    tif.SetField(TiffTag.IMAGELENGTH, h);
                    tif.SetField(TiffTag.BITSPERSAMPLE, bpp == 1 ? 1 : 8);
                    tif.SetField(TiffTag.SAMPLESPERPIXEL, bpp == 24 ? 3 : 1);
                    tif.SetField(TiffTag.PHOTOMETRIC, bpp == 24 ? Photometric.RGB : Photometric.MINISBLACK);
                    tif.SetField(TiffTag.PLANARCONFIG, PlanarConfig.CONTIG);
                    tif.SetField(TiffTag.COMPRESSION, comp);
                    tif.SetField(TiffTag.ROWSPERSTRIP, h);
                    tif.SetField(TiffTag.XRESOLUTION, bmp.HorizontalResolution);
                    tif.SetField(TiffTag.YRESOLUTION, bmp.VerticalResolution);
                    tif.SetField(TiffTag.RESOLUTIONUNIT, ResUnit.INCH);
                    int stride = bpp == 1 ? (w + 7) / 8 : bpp == 8 ? w : w * 3;
                    byte[] row = new byte[stride];
                    for (int y = 0; y < h; y++)
                    {
                        Array.Clear(row, 0, row.Length);
                        for (int x = 0; x < w; x++)
                        {
                            int i = (y * w + x) * 4;
                            int grey = (px[i] * 114 + px[i + 1] * 587 + px[i + 2] * 299) / 1000;
                            if (bpp == 24)
                            {
                                row[x * 3] = px[i + 2];
                                row[x * 3 + 1] = px[i + 1];
                                row[x * 3 + 2] = px[i];
                            }
                            else if (bpp == 8)
                                row[x] = (byte)grey;
                            else if (grey >= 128)
                                row[x >> 3] |= (byte)(0x80 >> (x & 7));
                        }
                        if (!tif.WriteScanline(row, y))
                            return false;
                    }
                    return tif.WriteDirectory();
                }
            }
            catch (IOException) { return false; }
            catch (UnauthorizedAccessException) { return false; }
        }
    }
}
