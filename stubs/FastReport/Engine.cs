// Part of the FastReport stand-in (see Report.cs): the prepared report (pages of text rows with their page's
// watermark), how it is kept in a file (SavePrepared / PreviewControl.Load), drawn with System.Drawing on
// A4 sheets (preview, print through PrintDocument, image export).
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.Drawing.Printing;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using System.Xml.Linq;

namespace FastReport
{
    /// <summary>One printed strip: cells side by side (relative widths in Weights, equal when null).</summary>
    internal sealed class Row
    {
        public Row(params string[] cells) { Cells = cells; }
        public string[] Cells;
        public float[] Weights;
        public bool Bold, Header;
        public float Size = 9;
    }

    internal sealed class PreparedPage
    {
        public List<Row> Rows = new List<Row>();
        public Watermark Watermark = new Watermark();
    }

    /// <summary>A4 sheet laid out from a prepared page (a long page runs over several sheets).</summary>
    internal sealed class Sheet
    {
        public PreparedPage Page;
        public List<Row> Rows = new List<Row>();
        public List<float> Heights = new List<float>();
    }

    /// <summary>
    /// Prepared pages here hold only rows of plain text and a watermark, laid out on fixed A4
    /// sheets measured in hundredths of an inch. FastReport's prepared pages keep the report's
    /// designed objects and use the report's own paper size and margins.
    /// </summary>
    internal sealed class PreparedReport
    {
        // Sheet geometry in hundredths of an inch (A4).
        internal const float Width = 827, Height = 1169, Margin = 40;
        public string Name = "Report";
        public List<PreparedPage> Pages = new List<PreparedPage>();

        // ---- kept in a file ----

        public void Save(string fileName)
        {
            // The file holds only these rows and watermarks as XML, which Load below reads back.
            // It does not keep the report objects that FastReport stores in a prepared report.
            var root = new XElement("PreparedReport", new XAttribute("Name", Name));
            foreach (var p in Pages)
            {
                var wm = p.Watermark ?? new Watermark();
                var w = new XElement("Watermark", new XAttribute("Enabled", wm.Enabled), new XAttribute("Text", wm.Text ?? ""),
                    new XAttribute("TextRotation", wm.TextRotation), new XAttribute("ImageSize", wm.ImageSize));
                if (wm.Image != null)
                    using (var ms = new MemoryStream()) { wm.Image.Save(ms, ImageFormat.Png); w.Add(new XAttribute("Image", Convert.ToBase64String(ms.ToArray()))); }
                root.Add(new XElement("Page", w, p.Rows.Select(r => new XElement("Row", new XAttribute("Bold", r.Bold), new XAttribute("Header", r.Header),
                    new XAttribute("Size", r.Size), r.Weights == null ? null : new XAttribute("Weights", string.Join(" ", r.Weights.Select(x => x.ToString(CultureInfo.InvariantCulture)))),
                    r.Cells.Select(c => new XElement("Cell", c))))));
            }
            root.Save(fileName);
        }

        public static PreparedReport Load(string fileName)
        {
            var root = XDocument.Load(fileName).Root;
            if (root == null || root.Name.LocalName != "PreparedReport") throw new FormatException(fileName + " is not a prepared report.");
            var result = new PreparedReport { Name = (string)root.Attribute("Name") };
            foreach (var p in root.Elements("Page"))
            {
                var page = new PreparedPage();
                var w = p.Element("Watermark");
                if (w != null)
                {
                    page.Watermark = new Watermark
                    {
                        Enabled = (bool)w.Attribute("Enabled"), Text = (string)w.Attribute("Text"),
                        TextRotation = (WatermarkTextRotation)Enum.Parse(typeof(WatermarkTextRotation), (string)w.Attribute("TextRotation")),
                        ImageSize = (WatermarkImageSize)Enum.Parse(typeof(WatermarkImageSize), (string)w.Attribute("ImageSize"))
                    };
                    if (w.Attribute("Image") != null) page.Watermark.Image = Image.FromStream(new MemoryStream(Convert.FromBase64String((string)w.Attribute("Image"))));
                }
                foreach (var r in p.Elements("Row"))
                    page.Rows.Add(new Row(r.Elements("Cell").Select(c => c.Value).ToArray())
                    {
                        Bold = (bool)r.Attribute("Bold"), Header = (bool)r.Attribute("Header"), Size = (float)r.Attribute("Size"),
                        Weights = r.Attribute("Weights") == null ? null : ((string)r.Attribute("Weights")).Split(' ').Select(x => float.Parse(x, CultureInfo.InvariantCulture)).ToArray()
                    });
                result.Pages.Add(page);
            }
            return result;
        }

        // ---- drawn on sheets ----

        /// <summary>Makes one unit a hundredth of an inch on a surface of that many dots per inch (fonts are in
        /// World units, as the page-unit settings are not honoured by every System.Drawing).</summary>
        internal static void SetUnits(Graphics g, float dpi) { g.ScaleTransform(dpi / 100, dpi / 100); }

        internal static float[] CellWidths(Row row, float total)
        {
            var w = row.Weights ?? row.Cells.Select(c => 1f).ToArray();
            float sum = w.Sum();
            return w.Select(x => total * x / (sum > 0 ? sum : 1)).ToArray();
        }

        private static Font FontOf(float points, bool bold) { return new Font(FontFamily.GenericSansSerif, points * 100 / 72, bold ? FontStyle.Bold : FontStyle.Regular, GraphicsUnit.World); }

        public List<Sheet> Layout(Graphics g)
        {
            var sheets = new List<Sheet>();
            foreach (var page in Pages)
            {
                var sheet = new Sheet { Page = page };
                sheets.Add(sheet);
                float y = Margin;
                foreach (var row in page.Rows)
                {
                    var widths = CellWidths(row, Width - 2 * Margin);
                    float h = 0;
                    using (var font = FontOf(row.Size, row.Bold))
                        for (int i = 0; i < row.Cells.Length; i++)
                            h = Math.Max(h, g.MeasureString(row.Cells[i], font, new SizeF(Math.Max(1, widths[i] - 4), 10000)).Height);
                    h = Math.Max(h, row.Size * 100 / 72) + 4;
                    if (y + h > Height - Margin && sheet.Rows.Count > 0)
                    {
                        sheet = new Sheet { Page = page };
                        sheets.Add(sheet);
                        y = Margin;
                    }
                    sheet.Rows.Add(row);
                    sheet.Heights.Add(h);
                    y += h;
                }
            }
            return sheets;
        }

        public static void Draw(Graphics g, Sheet sheet)
        {
            g.SmoothingMode = SmoothingMode.AntiAlias;
            g.FillRectangle(Brushes.White, 0, 0, Width, Height);
            var wm = sheet.Page.Watermark;
            if (wm != null && wm.Enabled)
            {
                if (wm.Image != null)
                {
                    var box = wm.ImageSize == WatermarkImageSize.Stretch ? new RectangleF(0, 0, Width, Height)
                        : new RectangleF((Width - wm.Image.Width) / 2, (Height - wm.Image.Height) / 2, wm.Image.Width, wm.Image.Height);
                    g.DrawImage(wm.Image, box);
                }
                if (!string.IsNullOrWhiteSpace(wm.Text))
                {
                    var state = g.Save();
                    g.TranslateTransform(Width / 2, Height / 2);
                    if (wm.TextRotation == WatermarkTextRotation.ForwardDiagonal) g.RotateTransform(-55);
                    using (var font = FontOf(28, true))
                    using (var brush = new SolidBrush(Color.FromArgb(90, Color.Gray)))
                    using (var fmt = new StringFormat { Alignment = StringAlignment.Center, LineAlignment = StringAlignment.Center })
                        g.DrawString(wm.Text, font, brush, new RectangleF(-Height / 2, -200, Height, 400), fmt);
                    g.Restore(state);
                }
            }
            float y = Margin;
            for (int r = 0; r < sheet.Rows.Count; r++)
            {
                var row = sheet.Rows[r];
                var widths = CellWidths(row, Width - 2 * Margin);
                float x = Margin;
                using (var font = FontOf(row.Size, row.Bold))
                    for (int i = 0; i < row.Cells.Length; i++)
                    {
                        g.DrawString(row.Cells[i], font, Brushes.Black, new RectangleF(x + 2, y + 2, Math.Max(1, widths[i] - 4), sheet.Heights[r]));
                        x += widths[i];
                    }
                y += sheet.Heights[r];
                if (row.Header) g.DrawLine(Pens.Black, Margin, y - 1, Width - Margin, y - 1);
            }
        }

        /// <summary>The sheets drawn on bitmaps at the given resolution (dots per inch).</summary>
        public List<Bitmap> Render(float dpi)
        {
            var result = new List<Bitmap>();
            List<Sheet> sheets;
            using (var probe = new Bitmap(1, 1))
            using (var g = Graphics.FromImage(probe)) { SetUnits(g, 100); sheets = Layout(g); }
            foreach (var sheet in sheets)
            {
                var bmp = new Bitmap((int)(Width * dpi / 100), (int)(Height * dpi / 100));
                bmp.SetResolution(dpi, dpi);
                using (var g = Graphics.FromImage(bmp)) { SetUnits(g, dpi); Draw(g, sheet); }
                result.Add(bmp);
            }
            return result;
        }

        // ---- printed ----

        public void Print(PrintSettings settings)
        {
            // The Windows print dialog is shown without a page-range choice, and every sheet is
            // printed. FastReport's print settings can limit printing to chosen pages.
            using (var doc = new PrintDocument { DocumentName = Name })
            {
                doc.PrinterSettings.Copies = (short)Math.Max(1, settings.Copies);
                if (settings.ShowDialog)
                    using (var dialog = new PrintDialog { Document = doc, AllowSomePages = false })
                        if (dialog.ShowDialog() != DialogResult.OK) return;
                List<Sheet> sheets = null;
                int next = 0;
                doc.PrintPage += (s, e) =>
                {
                    // A printer's Display unit is already a hundredth of an inch.
                    if (e.Graphics.PageUnit != GraphicsUnit.Display) SetUnits(e.Graphics, e.Graphics.DpiX);
                    if (sheets == null) sheets = Layout(e.Graphics);
                    if (sheets.Count > 0) Draw(e.Graphics, sheets[next++]);
                    e.HasMorePages = next < sheets.Count;
                };
                doc.Print();
            }
        }
    }
}
