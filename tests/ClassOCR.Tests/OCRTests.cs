/*
 * Checks the OCR class end to end on pages it draws itself. Each page is a bitmap drawn by Page;
 * Tiff writes the pages through native imaging calls into a multi-page file in a per-test temp
 * folder, and Reader points an OCR object at that file or at an in-memory bitmap. A form timer
 * closes every modal window and records its title, so the demo message box cannot block OCR_Read.
 * The tests then check the returned code, the text, the page count, the error messages and a
 * progress value in the registry.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using Microsoft.Win32;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace ClassOCR.Tests
{
    public class OCRTests : IDisposable
    {
        /// <summary>
        /// xUnit builds a new instance for each test, so every test gets its own folder, its own
        /// message list and its own timer.
        /// </summary>
        readonly string dir = Path.Combine(Path.GetTempPath(), "ocr" + Guid.NewGuid().ToString("N"));
        readonly List<string> messages = new List<string>();
        /// <summary>
        /// A Windows Forms timer ticks on the thread's message loop, and a modal box keeps that
        /// loop running, so the timer still fires while OCR_Read is blocked on the box.
        /// </summary>
        readonly Timer answerer = new Timer { Interval = 300 };

        public OCRTests()
        {
            Directory.CreateDirectory(dir);
            // Closes the demo message box and keeps its text.
            answerer.Tick += (s, e) =>
            {
                // ToList takes a copy first, because closing a form removes it from OpenForms
                // during the loop.
                foreach (Form f in Application.OpenForms.Cast<Form>().ToList())
                    if (f.Modal)
                    {
                        messages.Add(f.Text);
                        f.Close();
                    }
            };
            answerer.Start();
        }

        public void Dispose()
        {
            // The timer is stopped before the folder goes, and the recursive delete also removes
            // the TIFF and copied data.
            answerer.Dispose();
            Directory.Delete(dir, true);
        }

        // A white page at 200 dpi with lines of text at the given heights.
        static Bitmap Page(params (string text, int y)[] lines)
        {
            // At 200 dpi this 1400 by 900 page measures 7 by 4.5 inches, so 1 inch equals 200
            // pixels in the inch-region test.
            var bmp = new Bitmap(1400, 900, PixelFormat.Format24bppRgb);
            bmp.SetResolution(200, 200);
            using (var g = Graphics.FromImage(bmp))
            using (var font = new Font("DejaVu Sans", 28, GraphicsUnit.Pixel))
            {
                g.Clear(Color.White);
                foreach (var l in lines)
                    g.DrawString(l.text, font, Brushes.Black, 100, l.y);
            }
            return bmp;
        }

        [StructLayout(LayoutKind.Sequential)]
        struct imgdes { public int ibuff, stx, sty, endx, endy, buffwidth, palette, colors, imgtype, bmh, hBitmap; }
        [DllImport("libtifftek2.so")] static extern int allocimage(ref imgdes image, int width, int height, int bpp);
        [DllImport("libtifftek2.so")] static extern void freeimage(ref imgdes image);
        [DllImport("libtifftek2.so")] static extern void tiffsetxyresolution(int x, int y, int unit);
        [DllImport("libtifftek2.so")] static extern int savetifpage(string file, ref imgdes image, int cmp, int page);

        // The resolution Tiff writes; 0 writes none.
        int resolution = 200;

        // A multi-page TIFF written through the TIFF stand-in (rows bottom-up, B,G,R).
        string Tiff(params Bitmap[] pages)
        {
            string file = Path.Combine(dir, "pages.tif");
            for (int p = 0; p < pages.Length; p++)
            {
                Bitmap bmp = pages[p];
                var img = new imgdes();
                allocimage(ref img, bmp.Width, bmp.Height, 24);
                BitmapData data = bmp.LockBits(new Rectangle(0, 0, bmp.Width, bmp.Height), ImageLockMode.ReadOnly, PixelFormat.Format24bppRgb);
                var row = new byte[bmp.Width * 3];
                // The bitmap stride and the native buffwidth can each carry row padding, so rows
                // are copied one at a time through a buffer of Width*3 bytes. Bitmap row y goes to
                // buffer row Height-1-y, for example 0 to 899 on a 900-row page.
                for (int y = 0; y < bmp.Height; y++)
                {
                    Marshal.Copy(data.Scan0 + y * data.Stride, row, 0, row.Length);
                    Marshal.Copy(row, 0, new IntPtr(img.ibuff + (bmp.Height - 1 - y) * img.buffwidth), row.Length);
                }
                bmp.UnlockBits(data);
                tiffsetxyresolution(resolution, resolution, 2);
                // A return of 0 is taken as success; the first page passes -1 and every later page
                // passes 0.
                Assert.Equal(0, savetifpage(file, ref img, 81, p == 0 ? -1 : 0));
                freeimage(ref img);
            }
            return file;
        }

        OCR Reader(string file, int page = 1)
        {
            return new OCR
            {
                _OpenFile = new Open { Filename = file, PageSelection = page },
                _OCRLanguage = OCRLanguage.English,
                _OCRTessdataDirectory = dir,
            };
        }

        /// <summary>
        /// Merges all spaces and line breaks, for example " LOWER\r\n TEXT " becomes "LOWER TEXT".
        /// </summary>
        static string Words(string text) => string.Join(" ", text.Split(new[] { ' ', '\r', '\n' }, StringSplitOptions.RemoveEmptyEntries));

        [Fact]
        public void ReadsAPageOfAMultiPageTiffInsideTheDemoBanner()
        {
            string file = Tiff(Page(("FIRST PAGE", 100)), Page(("INVOICE NUMBER 4711", 100), ("PAID IN FULL", 400)));
            var ocr = Reader(file, 2);
            Assert.Equal(0, ocr.OCR_Read());
            string[] lines = ocr._OCRText.Split(new[] { "\r\n" }, StringSplitOptions.None);
            Assert.Contains("DEMO VERSION", lines.First());
            Assert.Contains("DEMO VERSION", lines.Last());
            Assert.Equal("INVOICE NUMBER 4711", lines[1]);
            // The gap of several lines is kept as one blank line.
            Assert.Equal(new[] { "INVOICE NUMBER 4711", "", "PAID IN FULL" }, lines.Skip(1).Take(3));
            Assert.Equal("Demo Version", messages.Single());
            Assert.Equal(2, ocr.GetPages(file));
        }

        [Fact]
        public void ReadsAPixelRegionAnInchRegionAndTheBitmap()
        {
            string file = Tiff(Page(("LEFT WORDS", 100), ("LOWER TEXT", 600)));
            var ocr = Reader(file);
            // The region covers y 550 to 670, which holds the 28-pixel line drawn at 600 and
            // leaves out the line at 100.
            ocr._RectanglePixels = new RECT { x = 50, y = 550, width = 600, height = 120 };
            Assert.Equal(0, ocr.OCR_Read());
            Assert.Equal("LOWER TEXT", Words(ocr._OCRText.Replace("*", "").Replace("DEMO VERSION OCR BY WWW.OCRVENDOR.EXAMPLE", "")));

            ocr = Reader(file);
            // At 200 dpi this becomes x 50 to 650 and y 50 to 170 in pixels, which takes in the
            // line at 100 and leaves out the one at 600.
            ocr._RectangleInches = new RECT { x = 0.25, y = 0.25, width = 3, height = 0.6 };
            Assert.Equal(0, ocr.OCR_Read());
            Assert.Contains("LEFT WORDS", ocr._OCRText);
            Assert.DoesNotContain("LOWER", ocr._OCRText);

            // "BITMAP" here and "bitmap" below both read Sourcebitmap, so the name is matched
            // without regard to case.
            ocr = Reader("BITMAP");
            ocr.Sourcebitmap = Page(("IN MEMORY", 300));
            ocr._AccuracyPlus = true;
            Assert.Equal(0, ocr.OCR_Read());
            Assert.Contains("IN MEMORY", ocr._OCRText);
        }

        [Fact]
        public void ReadsARegionOfAPageWithoutResolution()
        {
            // Tiff then writes no resolution, and the region is given in pixels, so it still
            // applies.
            resolution = 0;
            var ocr = Reader(Tiff(Page(("LOWER TEXT", 600))));
            ocr._RectanglePixels = new RECT { x = 50, y = 550, width = 600, height = 120 };
            Assert.Equal(0, ocr.OCR_Read());
            Assert.Contains("LOWER TEXT", ocr._OCRText);
        }

        [Fact]
        public void WhitelistLimitsTheCharactersAndProgressReachesTheRegistry()
        {
            var ocr = Reader("bitmap");
            // A copy made in code reports no resolution under Mono.
            ocr.Sourcebitmap = new Bitmap(Page(("ORDER 12345", 300)));
            ocr._LimitedCharacterset = "0123456789";
            Assert.Equal(0, ocr.OCR_Read());
            Assert.Contains("12345", ocr._OCRText);
            Assert.DoesNotContain("ORDER", ocr._OCRText);
            // The test does not know the name of the Software subkey, so it takes the first one
            // that has an OCR child.
            var key = Registry.CurrentUser.OpenSubKey("Software").GetSubKeyNames()
                .Select(k => Registry.CurrentUser.OpenSubKey("Software\\" + k + "\\OCR")).First(k => k != null);
            Assert.True((int)key.GetValue("OCRprogress") > 20);
        }

        [Fact]
        public void ErrorPathsGiveTheirCodes()
        {
            // Each case sets off a different failure: an empty name, a missing file, an empty data
            // folder, a text file with a .tif name, and a language with no data.
            Assert.Equal(-2001, Reader("").OCR_Read());
            Assert.Equal(-1010, Reader(Path.Combine(dir, "missing.tif")).OCR_Read());
            var ocr = Reader("bitmap");
            ocr.Sourcebitmap = Page(("X", 100));
            ocr._OCRTessdataDirectory = Path.Combine(dir, "none");
            Assert.Equal(-1301, ocr.OCR_Read());
            Assert.Equal("", ocr._OCRText);
            string text = Path.Combine(dir, "note.tif");
            File.WriteAllText(text, "not an image");
            Assert.Equal(-1011, Reader(text).OCR_Read());
            // No data for the language anywhere: the engine's failure, not empty text.
            ocr = Reader("bitmap");
            ocr.Sourcebitmap = Page(("X", 100));
            ocr._OCRLanguage = OCRLanguage.Dutch;
            Assert.Equal(-1303, ocr.OCR_Read());
        }

        [Fact]
        public void LanguageDataInTheProgramsTessdataFolderIsUsed()
        {
            // As the viewer names it: the program's folder, a Windows separator, "tessdata".
            Directory.CreateDirectory(Path.Combine(dir, "tessdata"));
            File.Copy("/usr/share/tesseract-ocr/5/tessdata/eng.traineddata", Path.Combine(dir, "tessdata", "eng.traineddata"));
            var ocr = Reader("bitmap");
            ocr.Sourcebitmap = Page(("FOLDER DATA", 300));
            // The folder is given with a backslash, so the test also checks that this separator
            // still resolves on Linux.
            ocr._OCRTessdataDirectory = dir + "\\tessdata";
            Assert.Equal(0, ocr.OCR_Read());
            Assert.Contains("FOLDER DATA", ocr._OCRText);
        }

        [Fact]
        public void PagesAndErrors()
        {
            Assert.Equal(-1010, new OCR().GetPages(Path.Combine(dir, "missing.tif")));
            string single = Path.Combine(dir, "one.png");
            Page(("A", 100)).Save(single);
            Assert.Equal(1, new OCR().GetPages(single));
            var ocr = new OCR();
            Assert.Equal("Tessdata language file/folder not found.  See user guide.", ocr.GetError(-1301));
            Assert.Equal("Incorrect Registration Code.", ocr.GetError(-2007));
            // Unknown codes give null and 0 gives an empty string, so callers can tell them apart.
            Assert.Null(ocr.GetError(-9999));
            Assert.Equal("", ocr.GetError(0));
        }

        [Fact]
        public void MadeUpRegistrationCodesLeaveTheDemoOrAreRefused()
        {
            var ocr = Reader("bitmap");
            ocr.Sourcebitmap = Page(("DEMO CHECK", 100));
            // A code in the dashed form is accepted with a return of 0, yet the demo banner stays;
            // the 16-letter form below is refused with -2007, which also clears the text.
            ocr._RegistrationCode = "ABCD-1234-EFGH";
            Assert.Equal(0, ocr.OCR_Read());
            Assert.StartsWith("********DEMO VERSION", ocr._OCRText);
            ocr._RegistrationCode = "ABCDEFGHIJKLMNOP";
            Assert.Equal(-2007, ocr.OCR_Read());
            Assert.Equal("", ocr._OCRText);
        }
    }
}
