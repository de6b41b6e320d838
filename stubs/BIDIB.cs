// Stand-in for the Windows image library component (BIDIB): the members that the programs call.
// Images are BMP files, read and written through a FileStream (GDI+ does not see MONO_IOMAP).
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Runtime.InteropServices;

namespace Stubs
{
    [Guid("D2797899-BE27-4CDB-892F-4FDC26EA9BA9"), ProgId("BIDIB.BIDIBCtrl.1"), ComVisible(true)]
    public class BIDIB
    {
        public long CreateEmptyDIB(int width, int height, short xRes, short yRes, short bitCount, bool isWhite)
        {
            if (width <= 0 || height <= 0 || (bitCount != 1 && bitCount != 8 && bitCount != 24))
                return 0;
            byte v = isWhite ? (byte)255 : (byte)0;
            byte[] px = new byte[width * height * 4];
            for (int i = 0; i < px.Length; i++)
                px[i] = v;
            return Dibs.Add(Dibs.FromBgra(px, width, height, bitCount, xRes, yRes));
        }

        public long LoadDIBFromFile(string fileName)
        {
            try
            {
                using (FileStream fs = new FileStream(fileName, FileMode.Open, FileAccess.Read))
                using (Bitmap src = new Bitmap(fs))
                    return Dibs.Add(Dibs.Convert(src, Dibs.BitsPerPixel(src)));
            }
            catch (IOException) { return 0; }
            catch (System.ArgumentException) { return 0; }
            catch (System.UnauthorizedAccessException) { return 0; }
        }

        public bool SaveDIB(string fileName, long dib)
        {
            Bitmap bmp = Dibs.Get(dib);
            if (bmp == null)
                return false;
            try
            {
                using (FileStream fs = new FileStream(fileName, FileMode.Create, FileAccess.Write))
                    bmp.Save(fs, ImageFormat.Bmp);
                return true;
            }
            catch (IOException) { return false; }
            catch (System.UnauthorizedAccessException) { return false; }
        }
    }
}
