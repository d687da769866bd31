/*
 * Receives bitmaps that another process sends as copy-data window messages and saves each one into
 * a temporary folder. SenderIsVisiQuick checks the sending process by name. NewImageReceived
 * unpacks the message data, validates the device-independent bitmap header and builds an Image
 * through GDI. SaveImageToFile then writes it under the next name from the list given to
 * SetNewPictureList, so that method must run before images arrive. A single shared instance comes
 * from Instance(), and it keeps the name list, the counter and the folder across messages.
 */
using System;
using System.Diagnostics;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using OPUS.BusinessLogic.Enums;

namespace OPUS.BusinessLogic.Controllers
{
    public class VisiQuickImageReceiverController
    {
        static VisiQuickImageReceiverController _instance = null;
        /// <summary>
        /// After each save, these hold the path and format name of the last image written.
        /// </summary>
        public string OutFormat;
        public string OutPath;
        private List<string> pictureList;
        public string TempDirectory = "";
        /// <summary>
        /// Index into pictureList of the name for the next received image; SetNewPictureList resets
        /// it to 0.
        /// </summary>
        private int receivedItems;

        /// <summary>
        /// Mirrors the Win32 bitmap info header, whose fields add up to 40 bytes. Marshal.SizeOf of
        /// this type is the minimum size that OnCopyData accepts.
        /// </summary>
        [StructLayout(LayoutKind.Sequential, Pack = 2)]
        private class BITMAPINFOHEADER
        {
            public uint biSize;
            public int biWidth;
            public int biHeight;
            public short biPlanes;
            public short biBitCount;
            public uint biCompression;
            public uint biSizeImage;
            public int biXPelsPerMeter;
            public int biYPelsPerMeter;
            public uint biClrUsed;
            public uint biClrImportant;
        }

        /// <summary>
        /// Mirrors the copy-data payload, where cbData is the byte count of the block at lpData.
        /// </summary>
        struct COPYDATASTRUCT
        {
            public IntPtr dwData;       // Pointer
            public int cbData;          // Number of bytes in the structure
            public IntPtr lpData;       // The data structure
        }

        [DllImport("user32.dll", SetLastError = true)]
        static extern uint GetWindowThreadProcessId(IntPtr hWnd, out uint processId);

        [DllImport("Gdi32.dll", ExactSpelling = true, CharSet = CharSet.Unicode)]
        private static extern IntPtr CreateDIBitmap(IntPtr hdc, IntPtr lpbmih, uint fdwInit, IntPtr lpbInit, IntPtr lpbmi, uint fuUsage);

        [DllImport("user32.dll")]
        static extern IntPtr GetDC(IntPtr hWnd);

        [DllImport("user32.dll")]
        static extern IntPtr ReleaseDC(IntPtr hdc);



        public static VisiQuickImageReceiverController Instance()
        {
            if (_instance == null)
            {
                _instance = new VisiQuickImageReceiverController();
            }

            return _instance;
        }

        /// <summary>
        /// The message's WParam carries the sender's window handle. The owning process's name must
        /// equal "VisiQuick" exactly, case included.
        /// </summary>
        public bool SenderIsVisiQuick(Message m)
        {
            uint processId = 0;
            GetWindowThreadProcessId(m.WParam, out processId);
            if (processId > 0)
            {
                Process p = Process.GetProcessById((Int32)processId);

                if (p.ProcessName == "VisiQuick")
                {
                    return true;
                }
            }
            return false;
        }

        public void NewImageReceived(IntPtr ptr)
        {
            // The pointer must address a COPYDATASTRUCT, such as the LParam of a copy-data
            // message.
            COPYDATASTRUCT picture = (COPYDATASTRUCT)Marshal.PtrToStructure(ptr, typeof(COPYDATASTRUCT));

            OnCopyData(picture);
        }

        void OnCopyData(COPYDATASTRUCT Cds)
        {
            Type tp = typeof(BITMAPINFOHEADER);
            int headerSize = Marshal.SizeOf(tp);

            // The header is read only when the block is at least one header long.
            if (Cds.lpData == IntPtr.Zero || Cds.cbData < headerSize)
                return;

            BITMAPINFOHEADER pBIH = (BITMAPINFOHEADER)Marshal.PtrToStructure(Cds.lpData, tp);

            // Rejects a header smaller than 40 bytes, a non-positive width, and a bit count
            // outside 1 to 32.
            if (pBIH.biSize < headerSize || pBIH.biWidth <= 0 || pBIH.biBitCount <= 0 || pBIH.biBitCount > 32)
                return;

            // Each row is padded to a 32-bit boundary. For example, width 3 at 24 bits gives (72 +
            // 31) & ~31 = 96 bits, which is 12 bytes. Height is taken as an absolute value because
            // a negative height means top-down rows.
            long stride = (((long)pBIH.biWidth * pBIH.biBitCount + 0x1f) & ~0x1fL) >> 3;
            long pixelBytes = stride * Math.Abs((long)pBIH.biHeight);

            if (pBIH.biSizeImage == 0)
                pBIH.biSizeImage = (uint)(((pBIH.biWidth * pBIH.biBitCount + 0x1f & ~0x1f) >> 3) *
                    Math.Abs(pBIH.biHeight));

            // Below 16 bits, an unset palette size defaults to 2^bitCount entries. For example, 8
            // bits gives 256 entries, which is 1024 bytes.
            if (pBIH.biClrUsed == 0 && pBIH.biBitCount < 16)
                pBIH.biClrUsed = (uint)(1 << (byte)pBIH.biBitCount);

            // Pixels start after the header and the 4-byte palette entries. Uncompressed data
            // needs the computed size, compressed data needs biSizeImage, and a block too short
            // for either is silently dropped.
            long pixelOffset = pBIH.biSize + (long)pBIH.biClrUsed * 4;
            long requiredBytes = pBIH.biCompression == 0 ? pixelBytes : pBIH.biSizeImage;
            if (pixelOffset + requiredBytes > Cds.cbData)
                return;

            // Same offset as pixelOffset. For example, a 40-byte header with 256 colors puts the
            // pixels 1064 bytes in.
            IntPtr ptrPix = (IntPtr)(((int)Cds.lpData)
                + (int)pBIH.biSize
                + (int)(pBIH.biClrUsed * 4));

            using (Image image = VisiQuickImageReceiverController.BitmapFromDIB(Cds.lpData, ptrPix))
            {
                SaveImageToFile(image);
            }
        }

        private void SaveImageToFile(Image image)
        {
            String format = GetImageFormat(image);
            // Takes the next name in order. Receiving more images than the list holds throws
            // ArgumentOutOfRangeException.
            String file = pictureList[receivedItems];
            receivedItems = receivedItems + 1;
            // The format name becomes the file extension, for example a name plus ".Bmp".
            String filepath = TempDirectory + "\\" + file + "." + format;
            image.Save(filepath);

            OutPath = filepath;
            OutFormat = format;
        }

        /// <summary>
        /// MemoryBmp maps to "Bmp" as well, and any format not listed falls through to "Wmf".
        /// </summary>
        private String GetImageFormat(Image image)
        {
            ImageFormat format = image.RawFormat;

            if (format.Equals(ImageFormat.Jpeg))
            {
                return "Jpeg";
            }
            else if (format.Equals(ImageFormat.Bmp))
            {
                return "Bmp";
            }
            else if (format.Equals(ImageFormat.Png))
            {
                return "Png";
            }
            else if (format.Equals(ImageFormat.Emf))
            {
                return "Emf";
            }
            else if (format.Equals(ImageFormat.Exif))
            {
                return "Exif";
            }
            else if (format.Equals(ImageFormat.Gif))
            {
                return "Gif";
            }
            else if (format.Equals(ImageFormat.Icon))
            {
                return "Icon";
            }
            else if (format.Equals(ImageFormat.MemoryBmp))
            {
                return "Bmp";
            }
            else if (format.Equals(ImageFormat.Tiff))
            {
                return "Tiff";
            }
            else
            {
                return "Wmf";
            }
        }

        public static Bitmap BitmapFromDIB(IntPtr pDIB, IntPtr pPix)
        {
            // In CreateDIBitmap, flag 4 (CBM_INIT) initializes the bitmap from the pixel pointer,
            // and 0 (DIB_RGB_COLORS) reads the palette as RGB entries. FromHbitmap then copies the
            // result into a managed Bitmap.
            return System.Drawing.Image.FromHbitmap(CreateDIBitmap(GetDC(IntPtr.Zero), pDIB, 4, pPix, pDIB, 0));
        }

        /// <summary>
        /// Resets the names and the counter, removes the previous folder, then creates a new
        /// randomly named subfolder of My Pictures for this batch.
        /// </summary>
        public void SetNewPictureList(List<string> list)
        {
            pictureList = list;
            receivedItems = 0;

            DeleteTempDirectory();

            String directory;
            String randomFileName = Path.GetRandomFileName();
            directory = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures);
            directory = directory + "\\" + randomFileName;
            TempDirectory = directory;
            if (!System.IO.Directory.Exists(TempDirectory))
            {
                System.IO.Directory.CreateDirectory(TempDirectory);
            }
        }

        /// <summary>
        /// An empty TempDirectory means there is no folder, so a second call does nothing once the
        /// path is cleared.
        /// </summary>
        public void DeleteTempDirectory()
        {
            if (TempDirectory != "")
            {
                if (System.IO.Directory.Exists(TempDirectory))
                {
                    //Delete all files in the directory
                    string[] files = Directory.GetFiles(TempDirectory);
                    foreach (string file in files)
                    {
                        File.Delete(file);
                    }
                    //Delete the directory
                    System.IO.Directory.Delete(TempDirectory, true);
                }
                TempDirectory = "";
            }
        }
    }
}
