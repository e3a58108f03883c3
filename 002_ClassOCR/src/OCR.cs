/*
 * Runs text recognition through tessnet2 on an image file page or an in-memory bitmap and returns
 * the recognized text. A caller fills the public fields (file and page, an optional region in
 * inches or pixels, language, tessdata folder, registration code, character whitelist, accuracy
 * flag) and then calls OCR_Read. OCR_Read returns 0 or a negative code that GetError turns into a
 * message, and it leaves the text in _OCRText. OCR_Read starts recognition with Done as the
 * completion callback and spins until FillResultMethod, reached through Done, sets the shared
 * written flag. Progress goes to a value under a current-user registry key through
 * ocr_ProgressEvent, which uses the key rk that OCR_Read opens. Without a registration code that
 * passes checklicense, the text is wrapped in demo banners.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text;
using Microsoft.Win32;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace ClassOCR
{
    /// <summary>
    /// Region to read, in inches or in pixels depending on which field holds it; a width of 0 or
    /// less marks the region as unset.
    /// </summary>
    public struct RECT
    {
        public double x;
        public double y;
        public double width;
        public double height;
    }

    /// <summary>
    /// PageSelection is 1-based, and 0 or less means the first page; a Filename of "bitmap" in any
    /// letter case makes OCR_Read use Sourcebitmap instead of a file.
    /// </summary>
    public struct Open
    {
        public string Filename;
        public int PageSelection;
        public string Password;
    }

    /// <summary>
    /// OCR_Read maps each value to a three-letter tessdata language code, and any value outside
    /// this list falls back to English.
    /// </summary>
    public enum OCRLanguage
    {
        English = 0,
        German = 1,
        French = 2,
        Italian = 3,
        Spanish = 4,
        Portuguese = 5,
        Dutch = 6
    }

    public class OCR
    {
        /// <summary>
        /// Read only when _OpenFile.Filename is "bitmap"; OCR_Read works on a new Bitmap made from
        /// it, so the caller's bitmap is not disposed here.
        /// </summary>
        public Bitmap Sourcebitmap;
        public string _RegistrationCode;
        public Open _OpenFile;
        public OCRLanguage _OCRLanguage;
        public string _OCRTessdataDirectory;
        public string _OCRText;
        public RECT _RectanglePixels;
        /// <summary>
        /// Takes precedence over _RectanglePixels whenever its width is positive; it is converted
        /// to pixels with the page's own resolution.
        /// </summary>
        public RECT _RectangleInches;
        /// <summary>
        /// When set, pages below 320 dpi that are under 10 inches wide are upscaled to 320 dpi
        /// before recognition.
        /// </summary>
        public bool _AccuracyPlus;
        /// <summary>
        /// Trimmed and passed as the tesseract character whitelist; blank means no restriction.
        /// </summary>
        public string _LimitedCharacterset;

        private int result;
        /// <summary>
        /// Starts true and becomes false only when checklicense accepts a code; FillResultMethod
        /// reads it to decide on the demo banner.
        /// </summary>
        private bool demoversion;
        /// <summary>
        /// Last percentage written to the registry once recognition is past 20 percent; counter
        /// instead steps through the early phase.
        /// </summary>
        private int progress;
        private List<tessnet2.Word> m_words;
        private string ocrtext;
        /// <summary>
        /// Handshake between OCR_Read, which clears it and waits, and FillResultMethod, which sets
        /// it on success and on failure alike.
        /// </summary>
        private bool written;
        private string sourcefilename;
        /// <summary>
        /// Opened by OCR_Read and also written by ocr_ProgressEvent, so it must be open before
        /// DoOCR starts raising progress.
        /// </summary>
        private RegistryKey rk;
        private int counter;

        [DllImport("gdi32", EntryPoint = "SetBkMode", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
        private static extern int SetBkMode(int hdc, int nBkMode);

        [DllImport("kernel32", EntryPoint = "RtlMoveMemory", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
        private static extern void CopyData(int des, int src, int cnt);

        [DllImport("kernel32", EntryPoint = "RtlMoveMemory", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
        private static extern void CopyBitmaptoVicImage(int des, IntPtr src, int cnt);

        public OCR()
        {
            _LimitedCharacterset = "";
            demoversion = true;
            ocrtext = "";
            written = false;
            sourcefilename = "";
        }

        /// <summary>
        /// Counts the frames of the image's first frame dimension, which is the page count of a
        /// multi-page TIFF. An empty name falls back to _OpenFile.Filename, a missing file returns
        /// -1010, and any load failure returns -2001.
        /// </summary>
        public int GetPages(string filename)
        {
            try
            {
                if (string.IsNullOrEmpty(filename)) filename = _OpenFile.Filename;
                if (!File.Exists(filename)) return -1010;
                
                int noPages = -1;
                Bitmap bitmap = new Bitmap(filename);
                FrameDimension frameDimensions = new FrameDimension(bitmap.FrameDimensionsList[0]);
                noPages = bitmap.GetFrameCount(frameDimensions);
                bitmap.Dispose();
                
                // A count of 0 is reported as a single page, so a successful load never returns
                // less than 1.
                if (noPages == -1 || noPages == 0) 
                    return 1;
                
                return noPages;
            }
            catch (Exception)
            {
                return -2001;
            }
        }

        /// <summary>
        /// Non-negative codes give an empty string, and a negative code not listed here gives null,
        /// so callers must allow for both.
        /// </summary>
        public string GetError(int err)
        {
            string error;
            if (err < 0)
            {
                switch (err)
                {
                    case -1301:
                        error = "Tessdata language file/folder not found.  See user guide.";
                        break;
                    case -1302:
                        error = "OCR error.  No image file for OCR reading.";
                        break;
                    case -1303:
                        error = "General OCR error.";
                        break;
                    case -1305:
                        error = "Incorrect Windows Registry specification.";
                        break;
                    case -1010:
                        error = "File does not exist.";
                        break;
                    case -1011:
                        error = "Cannot open TIFF file.";
                        break;
                    case -1012:
                        error = "Cannot open PDF file.";
                        break;
                    case -1014:
                        error = "Cannot open file (incompatible format).";
                        break;
                    case -2007:
                        error = "Incorrect Registration Code.";
                        break;
                    case -2001:
                        error = "Cannot determine number of pages.";
                        break;
                    default:
                        error = null;
                        break;
                }
            }
            else
            {
                error = "";
            }
            return error;
        }

        /// <summary>
        /// Runs its steps in this order: license check, loading of the source and page, optional
        /// cropping, language choice, tesseract setup, registry progress key, optional upscaling,
        /// and then a blocking wait for the callback. Every early return clears _OCRText first.
        /// </summary>
        public int OCR_Read()
        {
            RectangleF region = new RectangleF();

            // A code that fails checklicense aborts with that method's result. A code that is only
            // whitespace skips both branches, so demoversion keeps its earlier value.
            if (!string.IsNullOrEmpty(_RegistrationCode))
            {
                string regCode = _RegistrationCode.Trim();
                if (!string.IsNullOrEmpty(regCode))
                {
                    int licenseCheck = checklicense(regCode);
                    if (licenseCheck != 0)
                    {
                        _OCRText = "";
                        return licenseCheck;
                    }
                }
            }
            else
            {
                demoversion = true;
            }

            sourcefilename = _OpenFile.Filename;
            if (!string.IsNullOrEmpty(sourcefilename))
                sourcefilename = sourcefilename.Trim();
            else
            {
                _OCRText = "";
                return -2001;
            }

            int pageNumber;
            if (_OpenFile.PageSelection > 0)
                pageNumber = _OpenFile.PageSelection;
            else
                pageNumber = 1;

            Bitmap bitmap = null;
            
            // The "bitmap" keyword is compared after trimming and lowering, so " Bitmap " also
            // selects Sourcebitmap.
            if (sourcefilename.ToLower() == "bitmap")
            {
                try
                {
                    bitmap = new Bitmap(Sourcebitmap);
                    // A bitmap that reports no resolution (one made in code) is taken at the 96 dpi
                    // that a new bitmap has on Windows.
                    bitmap.SetResolution(Sourcebitmap.HorizontalResolution > 0 ? Sourcebitmap.HorizontalResolution : 96, Sourcebitmap.VerticalResolution > 0 ? Sourcebitmap.VerticalResolution : 96);
                }
                catch (Exception)
                {
                    _OCRText = "";
                    return -1302;
                }
            }
            else
            {
                if (!File.Exists(sourcefilename))
                {
                    _OCRText = "";
                    return -1010;
                }
            }

            if (sourcefilename.ToLower() != "bitmap")
            {
                try
                {
                    bitmap = new Bitmap(sourcefilename);
                    // pageNumber is always at least 1 here, so the frame index is pageNumber - 1;
                    // a page past the last frame throws and returns -1011.
                    if (pageNumber > 0)
                    {
                        FrameDimension frameDimensions = new FrameDimension(bitmap.FrameDimensionsList[0]);
                        bitmap.SelectActiveFrame(frameDimensions, pageNumber - 1);
                    }
                }
                catch (Exception)
                {
                    _OCRText = "";
                    return -1011;
                }
            }

            if (bitmap == null)
            {
                _OCRText = "";
                return -1302;
            }

            // Example: x = 1.5 inches on a 300 dpi page gives region.X = 450 pixels.
            if (_RectangleInches.width > 0)
            {
                region.X = (float)(_RectangleInches.x * bitmap.HorizontalResolution);
                region.Y = (float)(_RectangleInches.y * bitmap.VerticalResolution);
                region.Width = (float)(_RectangleInches.width * bitmap.HorizontalResolution);
                region.Height = (float)(_RectangleInches.height * bitmap.VerticalResolution);
            }
            else if (_RectanglePixels.width > 0)
            {
                region.X = (float)_RectanglePixels.x;
                region.Y = (float)_RectanglePixels.y;
                region.Width = (float)_RectanglePixels.width;
                region.Height = (float)_RectanglePixels.height;
            }

            // Cropping copies the region onto a white canvas with a 100-pixel margin on each side.
            // Example: a 600 by 200 region gives an 800 by 400 canvas with the crop drawn at (100,
            // 100).
            if (region.Width > 0)
            {
                Bitmap canvas = new Bitmap((int)Math.Round(region.Width + 200f), (int)Math.Round(region.Height + 200f), PixelFormat.Format24bppRgb);
                // A page without resolution (0) leaves the canvas without one too.
                if (bitmap.HorizontalResolution > 0 && bitmap.VerticalResolution > 0)
                    canvas.SetResolution(bitmap.HorizontalResolution, bitmap.VerticalResolution);
                Graphics graphics = Graphics.FromImage(canvas);
                graphics.Clear(Color.White);
                Rectangle destRect = new Rectangle(100, 100, (int)Math.Round(region.Width), (int)Math.Round(region.Height));
                graphics.DrawImage(bitmap, destRect, region, GraphicsUnit.Pixel);
                bitmap.Dispose();
                // The clone replaces the page, and the canvas and graphics are freed afterward;
                // the original page bitmap is already disposed.
                bitmap = (Bitmap)canvas.Clone();
                canvas.Dispose();
                graphics.Dispose();
            }

            string language;
            switch (_OCRLanguage)
            {
                case OCRLanguage.English:
                    language = "ENG";
                    break;
                case OCRLanguage.German:
                    language = "DEU";
                    break;
                case OCRLanguage.French:
                    language = "FRA";
                    break;
                case OCRLanguage.Italian:
                    language = "ITA";
                    break;
                case OCRLanguage.Spanish:
                    language = "SPA";
                    break;
                case OCRLanguage.Portuguese:
                    language = "POR";
                    break;
                case OCRLanguage.Dutch:
                    language = "NLD";
                    break;
                default:
                    language = "ENG";
                    break;
            }

            try
            {
                var tesseract = new tessnet2.Tesseract();
                if (language == "")
                    language = "ENG";
                string tessdataDir = _OCRTessdataDirectory;
                // The folder is checked before Init so that a missing tessdata path gives -1301
                // rather than the general -1303.
                if (!Directory.Exists(tessdataDir))
                {
                    bitmap.Dispose();
                    _OCRText = "";
                    return -1301;
                }

                // The whitelist variable is set before Init is called.
                if (!string.IsNullOrEmpty(_LimitedCharacterset))
                {
                    string charset = _LimitedCharacterset.Trim();
                    if (charset != "")
                        tesseract.SetVariable("tessedit_char_whitelist", charset);
                }

                tesseract.Init(tessdataDir, language, false);
                tesseract.ProgressEvent += ocr_ProgressEvent;
                tesseract.OcrDone = Done;

                // If the key is missing, it is created level by level and then reopened writable;
                // in both branches the progress value starts at 1.
                rk = Registry.CurrentUser.OpenSubKey("Software\\Informatik\\OCR", true);
                if (rk != null)
                {
                    rk.SetValue("OCRprogress", 1);
                }
                else
                {
                    RegistryKey softwareKey = Registry.CurrentUser.OpenSubKey("SOFTWARE", true);
                    RegistryKey informatikKey = softwareKey.CreateSubKey("Informatik");
                    RegistryKey ocrKey = informatikKey.CreateSubKey("OCR");
                    softwareKey.Close();
                    informatikKey.Close();
                    ocrKey.Close();
                    rk = Registry.CurrentUser.OpenSubKey("Software\\Informatik\\OCR", true);
                    rk.SetValue("OCRprogress", 1);
                }

                int minRes = 320;
                if (bitmap.HorizontalResolution < minRes && _AccuracyPlus)
                {
                    // Only pages narrower than 10 inches are upscaled. Example: 1600 pixels at 200
                    // dpi is 8 inches, scale is 1.6, and the result is 2560 pixels wide, tagged as
                    // 320 dpi.
                    if (bitmap.Width / bitmap.HorizontalResolution < 10f)
                    {
                        float scale = minRes / bitmap.HorizontalResolution;
                        Bitmap scaled = new Bitmap((int)Math.Round(bitmap.Width * scale), (int)Math.Round(bitmap.Height * scale), PixelFormat.Format24bppRgb);
                        Graphics graphics = Graphics.FromImage(scaled);
                        Rectangle destRect = new Rectangle(0, 0, scaled.Width, scaled.Height);
                        Rectangle srcRect = new Rectangle(0, 0, bitmap.Width, bitmap.Height);
                        graphics.DrawImage(bitmap, destRect, srcRect, GraphicsUnit.Pixel);
                        bitmap.Dispose();
                        bitmap = (Bitmap)scaled.Clone();
                        bitmap.SetResolution(minRes, minRes);
                        scaled.Dispose();
                        scaled = null;
                        graphics.Dispose();
                    }
                }

                // All three handshake and progress fields are reset before DoOCR so that a
                // previous run cannot end this wait early or hold back progress writes.
                written = false;
                progress = 0;
                counter = 0;
                if (bitmap != null)
                    tesseract.DoOCR(bitmap, Rectangle.Empty);

                // Blocks the calling thread until Done, through FillResultMethod, sets written;
                // nothing else ends the loop.
                while (!written)
                {
                    donothing();
                }

                bitmap.Dispose();
                rk.Close();
                // ocrtext was built by FillResultMethod on the callback, including any demo
                // banner.
                _OCRText = ocrtext;
                return 0;
            }
            catch (Exception)
            {
                if (bitmap != null)
                {
                    bitmap.Dispose();
                    bitmap = null;
                }
                _OCRText = "";
                return -1303;
            }
        }

        /// <summary>
        /// Completion callback handed to tesseract; it stores the words for FillResultMethod, which
        /// also releases the wait in OCR_Read.
        /// </summary>
        private void Done(List<tessnet2.Word> words)
        {
            m_words = words;
            FillResultMethod();
        }

        private void donothing()
        {
        }

        /// <summary>
        /// Rebuilds the page layout from word positions. Each word goes into the slot given by its
        /// LineIndex plus the blank lines inserted so far, led by as many spaces as its Blanks
        /// count. The lines array has 1000 slots, and a higher slot throws, which leaves an empty
        /// result.
        /// </summary>
        private void FillResultMethod()
        {
            try
            {
                string[] lines = new string[1000];
                int slot = 0;
                int blankLines = 0;
                int lineNumber = 0;
                int top = 9999;
                int height = 0;

                for (int i = 0; i <= m_words.Count - 1; i++)
                {
                    if (lineNumber < m_words[i].LineIndex)
                    {
                        // If a new line starts more than two line-heights below the top of the
                        // previous line, a blank line is inserted. blankLines counts these
                        // inserted lines, so later LineIndex values are shifted down by that many.
                        if (m_words[i].Top > top + height * 2)
                        {
                            blankLines++;
                            lines[slot + 1] = "";
                        }
                        // top and height are reset for each new line, so they measure only the
                        // line that just ended.
                        top = 9999;
                        height = 0;
                    }

                    slot = m_words[i].LineIndex + blankLines;
                    int blanks = m_words[i].Blanks;
                    if (blanks == 0)
                        lines[slot] += m_words[i].Text;
                    else if (blanks == 1)
                        lines[slot] += " " + m_words[i].Text;
                    else if (blanks > 1)
                    {
                        StringBuilder spaces = new StringBuilder("");
                        spaces.Append(' ', blanks);
                        lines[slot] += spaces.ToString() + m_words[i].Text;
                    }

                    lineNumber = m_words[i].LineIndex;
                    // top keeps the highest word edge of the current line and height its tallest
                    // word; both feed the gap test for the next line.
                    top = Math.Min(top, m_words[i].Top);
                    height = Math.Max(height, m_words[i].Bottom - m_words[i].Top);
                }

                // slot ends as the slot of the last word, so lines are joined with CRLF up to and
                // including it. Slots that were never filled join as empty lines.
                string text = lines[0];

                // With no words, slot stays 0 and the loop does not run, so text is lines[0],
                // which is null.
                for (int j = 1; j <= slot; j++)
                {
                    text = text + "\r\n" + lines[j];
                }

                ocrtext = text;

                // The demo path also shows a modal message box on this callback before written is
                // set, so OCR_Read keeps waiting until the box is closed.
                if (demoversion)
                {
                    string banner = "********DEMO VERSION OCR BY WWW.OCRVENDOR.EXAMPLE*********";
                    ocrtext = banner + "\r\n" + ocrtext + "\r\n" + banner;
                    Interaction.MsgBox("This is a demo version for testing purposes only.  Do not use for commercial purposes.", MsgBoxStyle.OkOnly, "Demo Version");
                }

                written = true;
            }
            catch (Exception)
            {
                ocrtext = "";
                written = true;
            }
        }

        /// <summary>
        /// Returns 0 and clears demoversion when the code passes both arithmetic checks, and
        /// otherwise -2007. Codes shorter than 12 characters are rejected without any checks.
        /// </summary>
        private int checklicense(object licensecode)
        {
            int regCode = -2007;

            try
            {
                string text = Conversions.ToString(licensecode);
                int[] array = new int[10];
                
                if (text.Length >= 12)
                {
                    // When a dash appears after the second character, only the text before it is
                    // checked.
                    int num = text.IndexOf("-");
                    if (num > 1)
                    {
                        text = text.Substring(0, num);
                        string text2 = text.Substring(num + 1).Trim();
                    }

                    int num3 = 0;
                    do
                    {
                        // Each of the first eight characters becomes its character code minus 65,
                        // so 'A' becomes 0 and 'B' becomes 1.
                        array[num3] = Strings.Asc(text.Substring(num3, 1)) - 65;
                        num3++;
                    }
                    while (num3 <= 7);

                    // The eight values each get weight 27, except the fourth, whose weight ends at
                    // 24 after the subtraction below. Adding 1500 gives a number whose decimal
                    // form must equal characters 8 to 11.
                    int num4 = 0;
                    num4 = 0 + array[0] * 27;
                    num4 = num4 + array[1] * 27;
                    num4 = num4 + array[2] * 27;
                    num4 = num4 + array[3] * 27;
                    num4 = num4 + array[4] * 27;
                    num4 = num4 + array[5] * 27;
                    num4 = num4 + array[6] * 27;
                    num4 = num4 + array[7] * 27;
                    num4 = num4 - array[3] * 3;
                    num4 = 1500 + num4;

                    if (text.Substring(8, 4) == num4.ToString())
                    {
                        // The second check takes characters 15 to 23 as a number, whose remainder
                        // modulo 19 must equal the number in characters 12 to 14 minus 100.
                        long checksumValue = Conversions.ToLong(text.Substring(15, 9));
                        int checksum = (int)Math.Round(Conversions.ToDouble(text.Substring(12, 3)) - 100.0);

                        if (checksumValue % 19L == checksum)
                        {
                            demoversion = false;
                            return 0;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                demoversion = true;
                regCode = 0;
            }

            return regCode;
        }

        /// <summary>
        /// Progress up to 20 percent is not written as given. Instead each event advances counter,
        /// up to 21, and that count is written. Above 20 percent a value is written only when it is
        /// at least 5 above the last one written, so 23, 26 and 28 write 23 and then 28.
        /// </summary>
        private void ocr_ProgressEvent(int percent)
        {
            if (rk != null)
            {
                try
                {
                    if (percent > 20)
                    {
                        if (percent - progress >= 5)
                        {
                            rk.SetValue("OCRprogress", percent);
                            progress = percent;
                        }
                    }
                    else if (counter < 21)
                    {
                        counter++;
                        rk.SetValue("OCRprogress", counter);
                    }
                }
                catch (Exception)
                {
                    // Ignore registry errors
                }
            }
        }

        private delegate void FillResult();
        private delegate void SetPercent(int percent);
    }
}
