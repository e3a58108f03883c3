// Stand-in for tessnet2, the Windows-only Tesseract 2 wrapper: only the members ClassOCR calls.
// Recognition is handed to Debian's tesseract command (packages tesseract-ocr, tesseract-ocr-eng),
// whose TSV output gives the words with their block/paragraph/line numbers and boxes. A failure of
// the command (no data for the language, tesseract missing, a non-zero exit) is thrown by DoOCR.
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Drawing;
using System.Drawing.Imaging;
using System.Globalization;
using System.IO;
using System.Text;

namespace tessnet2
{
    /// <summary>A recognised word; LineIndex counts the page's lines from 0, Blanks is the number
    /// of spaces before the word on its line (0 for a line's first word).</summary>
    public class Word
    {
        public string Text;
        public int LineIndex;
        public int Left, Top, Right, Bottom;
        public int Blanks;
        public double Confidence;
    }

    public class Tesseract
    {
        public delegate void ProgressHandler(int percent);
        public delegate void OcrDoneHandler(List<Word> words);

        public event ProgressHandler ProgressEvent;
        /// <summary>Called with the words at the end of every DoOCR, also when it fails.</summary>
        public OcrDoneHandler OcrDone;

        private readonly Dictionary<string, string> variables = new Dictionary<string, string>();
        private string tessdata;
        private string language = "eng";

        public bool SetVariable(string name, string value)
        {
            variables[name] = value;
            return true;
        }

        /// <summary>language: "ENG", "DEU", ... The folder's data is used where it holds the
        /// language, else the system's.</summary>
        public int Init(string tessdata, string language, bool numericMode)
        {
            this.language = string.IsNullOrEmpty(language) ? "eng" : language.ToLowerInvariant();
            // The folder may come with Windows separators, which the tesseract command would not read.
            if (tessdata != null)
                tessdata = tessdata.Replace('\\', Path.DirectorySeparatorChar);
            this.tessdata = tessdata != null && File.Exists(Path.Combine(tessdata, this.language + ".traineddata")) ? tessdata : null;
            if (numericMode)
                variables["tessedit_char_whitelist"] = "0123456789";
            return 0;
        }

        public List<Word> DoOCR(Bitmap image, Rectangle rect)
        {
            var words = new List<Word>();
            string png = Path.GetTempFileName();
            try
            {
                Progress(10);
                using (Bitmap part = rect.IsEmpty ? new Bitmap(image) : image.Clone(rect, PixelFormat.Format24bppRgb))
                    part.Save(png, ImageFormat.Png);
                Progress(30);
                string args = "\"" + png + "\" stdout -l " + language + " --dpi " + (int)Math.Round(image.HorizontalResolution);
                if (tessdata != null)
                    args += " --tessdata-dir \"" + tessdata + "\"";
                foreach (var v in variables)
                    args += " -c \"" + v.Key + "=" + v.Value + "\"";
                args += " -c tessedit_create_tsv=1";
                var start = new ProcessStartInfo("tesseract", args)
                {
                    UseShellExecute = false,
                    RedirectStandardOutput = true,
                    RedirectStandardError = true,
                };
                using (Process p = Process.Start(start))
                {
                    var errors = new StringBuilder();
                    p.ErrorDataReceived += (s, e) => { if (e.Data != null) lock (errors) errors.AppendLine(e.Data); };
                    p.BeginErrorReadLine();
                    string tsv = p.StandardOutput.ReadToEnd();
                    p.WaitForExit();
                    if (p.ExitCode != 0)
                        throw new InvalidOperationException("tesseract failed: " + errors);
                    words = Parse(tsv);
                }
                Progress(100);
            }
            finally
            {
                File.Delete(png);
                if (OcrDone != null)
                    OcrDone(words);
            }
            return words;
        }

        private void Progress(int percent)
        {
            if (ProgressEvent != null)
                ProgressEvent(percent);
        }

        // TSV columns: level page block par line word left top width height conf text.
        private static List<Word> Parse(string tsv)
        {
            var words = new List<Word>();
            string lastLine = null;
            int lineIndex = -1;
            Word previous = null;
            foreach (string row in tsv.Split('\n'))
            {
                string[] c = row.TrimEnd('\r').Split('\t');
                if (c.Length < 12 || c[0] != "5" || c[11].Trim() == "")
                    continue;
                string line = c[2] + "." + c[3] + "." + c[4];
                var w = new Word
                {
                    Text = c[11],
                    Left = int.Parse(c[6]),
                    Top = int.Parse(c[7]),
                    Confidence = double.Parse(c[10], CultureInfo.InvariantCulture),
                };
                w.Right = w.Left + int.Parse(c[8]);
                w.Bottom = w.Top + int.Parse(c[9]);
                if (line != lastLine)
                {
                    lineIndex++;
                    lastLine = line;
                    w.Blanks = 0;
                }
                else
                {
                    // The gap to the previous word, in average character widths of the two words.
                    double charWidth = (double)(w.Right - w.Left + previous.Right - previous.Left) / (w.Text.Length + previous.Text.Length);
                    w.Blanks = Math.Max(1, (int)Math.Round((w.Left - previous.Right) / charWidth));
                }
                w.LineIndex = lineIndex;
                words.Add(w);
                previous = w;
            }
            return words;
        }
    }
}
