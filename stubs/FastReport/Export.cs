// Part of the FastReport stand-in (see Report.cs): the exports the program uses. PDFExport writes a real PDF
// (iTextSharp) holding the prepared rows, each page's watermark behind them; ImageExport writes the sheets as
// one JPEG/PNG image; EmailExport exports the report with its Export and sends it as an attachment through
// System.Net.Mail with the Account settings the code gives.
using System;
using System.ComponentModel;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Mail;
using iTextSharp.text;
using iTextSharp.text.pdf;

namespace FastReport.Export
{
    public abstract class ExportBase : Component
    {
        /// <summary>
        /// ShowProgress is never read in this stub, so no progress window appears whatever its
        /// value. FastReport shows a progress window during export when it is true.
        /// </summary>
        public bool ShowProgress { get; set; } = true;

        /// <summary>Prepares the report when it is not yet prepared and writes it to the file.</summary>
        public void Export(Report report, string fileName)
        {
            if (report.Prepared == null) report.Prepare();
            using (var stream = new FileStream(fileName, FileMode.Create, FileAccess.Write)) Export(report.Prepared, stream);
        }

        /// <summary>Releases what the last export kept (nothing is kept between exports here).</summary>
        public void Clear() { }

        internal abstract void Export(PreparedReport report, Stream stream);
        internal abstract string Extension { get; }
    }
}

namespace FastReport.Export.Pdf
{
    public class PDFExport : FastReport.Export.ExportBase
    {
        public string Name { get; set; }
        public string BaseName { get; set; }
        public string Title { get; set; } = "";
        public string Author { get; set; } = "";
        public string Subject { get; set; } = "";
        public string Keywords { get; set; } = "";
        public string Creator { get; set; } = "";
        public string Producer { get; set; } = "";
        /// <summary>
        /// Only Compressed and the Title, Author, Subject, Keywords and Creator values reach the
        /// PDF here. EmbeddingFonts, Background, PrintOptimized, PrintScaling, Outline,
        /// JpegQuality, RichTextQuality and Producer are stored but ignored, while FastReport's PDF
        /// export acts on them.
        /// </summary>
        public bool EmbeddingFonts { get; set; } = true;
        public bool Compressed { get; set; } = true;
        public bool Background { get; set; } = true;
        public bool PrintOptimized { get; set; }
        public bool PrintScaling { get; set; }
        public bool Outline { get; set; } = true;
        public int JpegQuality { get; set; } = 90;
        public int RichTextQuality { get; set; } = 90;

        internal override string Extension { get { return ".pdf"; } }

        internal override void Export(PreparedReport report, Stream stream)
        {
            var doc = new Document(PageSize.A4, 28.8f, 28.8f, 28.8f, 28.8f);
            var writer = PdfWriter.GetInstance(doc, stream);
            writer.CloseStream = false;
            if (!Compressed) writer.CompressionLevel = PdfStream.NO_COMPRESSION;
            var marks = new WatermarkEvents();
            writer.PageEvent = marks;
            doc.AddTitle(Title ?? ""); doc.AddAuthor(Author ?? ""); doc.AddSubject(Subject ?? "");
            doc.AddKeywords(Keywords ?? ""); doc.AddCreator(Creator ?? "");
            doc.Open();
            float width = doc.PageSize.Width - doc.LeftMargin - doc.RightMargin;
            for (int p = 0; p < report.Pages.Count; p++)
            {
                var page = report.Pages[p];
                marks.Current = page.Watermark;
                if (p > 0) doc.NewPage();
                if (page.Rows.Count == 0) doc.Add(new Paragraph(" "));
                foreach (var row in page.Rows)
                {
                    var table = new PdfPTable(Math.Max(1, row.Cells.Length)) { TotalWidth = width, LockedWidth = true };
                    table.SetWidths(PreparedReport.CellWidths(row, width));
                    var font = FontFactory.GetFont(FontFactory.HELVETICA, row.Size, row.Bold ? Font.BOLD : Font.NORMAL);
                    foreach (var text in row.Cells.DefaultIfEmpty(""))
                        table.AddCell(new PdfPCell(new Phrase(text, font)) { Border = row.Header ? Rectangle.BOTTOM_BORDER : Rectangle.NO_BORDER, PaddingBottom = 3 });
                    doc.Add(table);
                }
            }
            doc.Close();
        }

        /// <summary>Puts the current page's watermark (image, then text) under the content of each PDF page.</summary>
        private sealed class WatermarkEvents : PdfPageEventHelper
        {
            public Watermark Current;

            public override void OnEndPage(PdfWriter writer, Document document)
            {
                var wm = Current;
                if (wm == null || !wm.Enabled) return;
                var under = writer.DirectContentUnder;
                var size = document.PageSize;
                if (wm.Image != null)
                {
                    byte[] png;
                    using (var ms = new MemoryStream()) { wm.Image.Save(ms, ImageFormat.Png); png = ms.ToArray(); }
                    var img = iTextSharp.text.Image.GetInstance(png);
                    if (wm.ImageSize == WatermarkImageSize.Stretch) { img.ScaleAbsolute(size.Width, size.Height); img.SetAbsolutePosition(0, 0); }
                    else img.SetAbsolutePosition((size.Width - img.Width) / 2, (size.Height - img.Height) / 2);
                    under.AddImage(img);
                }
                if (!string.IsNullOrWhiteSpace(wm.Text))
                {
                    var font = BaseFont.CreateFont(BaseFont.HELVETICA_BOLD, BaseFont.CP1252, BaseFont.NOT_EMBEDDED);
                    under.SaveState();
                    under.SetGrayFill(0.75f);
                    under.BeginText();
                    under.SetFontAndSize(font, Math.Min(48, size.Width * 1.1f / Math.Max(1, font.GetWidthPoint(wm.Text, 1))));
                    under.ShowTextAligned(Element.ALIGN_CENTER, wm.Text, size.Width / 2, size.Height / 2,
                        wm.TextRotation == WatermarkTextRotation.ForwardDiagonal ? 55 : 0);
                    under.EndText();
                    under.RestoreState();
                }
            }
        }
    }
}

namespace FastReport.Export.Image
{
    /// <summary>
    /// This stub has only PNG and JPEG. FastReport's image export also offers other formats, such
    /// as BMP, GIF and TIFF.
    /// </summary>
    public enum ImageExportFormat { Png, Jpeg }

    public class ImageExport : FastReport.Export.ExportBase
    {
        public ImageExportFormat ImageFormat { get; set; } = ImageExportFormat.Png;
        public int JpegQuality { get; set; } = 90;
        public int Resolution { get; set; } = 96;

        internal override string Extension { get { return ImageFormat == ImageExportFormat.Jpeg ? ".jpg" : ".png"; } }

        /// <summary>All sheets, one under the other, in one image.</summary>
        internal override void Export(PreparedReport report, Stream stream)
        {
            // All sheets are stacked into one image. FastReport's image export can instead write
            // each page to its own file.
            var sheets = report.Render(Math.Max(24, Resolution));
            try
            {
                int w = sheets.Count == 0 ? 1 : sheets.Max(b => b.Width), h = Math.Max(1, sheets.Sum(b => b.Height));
                using (var all = new System.Drawing.Bitmap(w, h))
                {
                    all.SetResolution(Resolution, Resolution);
                    using (var g = System.Drawing.Graphics.FromImage(all))
                    {
                        int y = 0;
                        foreach (var b in sheets) { g.DrawImageUnscaled(b, 0, y); y += b.Height; }
                    }
                    if (ImageFormat == ImageExportFormat.Jpeg)
                    {
                        var codec = ImageCodecInfo.GetImageEncoders().First(c => c.FormatID == System.Drawing.Imaging.ImageFormat.Jpeg.Guid);
                        var args = new EncoderParameters(1);
                        args.Param[0] = new EncoderParameter(Encoder.Quality, (long)Math.Max(1, Math.Min(100, JpegQuality)));
                        all.Save(stream, codec, args);
                    }
                    else all.Save(stream, System.Drawing.Imaging.ImageFormat.Png);
                }
            }
            finally { foreach (var b in sheets) b.Dispose(); }
        }
    }
}

namespace FastReport.Export.Email
{
    public class EmailSettings
    {
        public string Address { get; set; } = "";
        public string Host { get; set; } = "";
        public int Port { get; set; } = 25;
        public string UserName { get; set; } = "";
        public string Password { get; set; } = "";
        public bool EnableSSL { get; set; }
    }

    public class EmailExport
    {
        public EmailSettings Account { get; } = new EmailSettings();
        /// <summary>The recipient(s), separated by ';' or ','.</summary>
        public string Address { get; set; } = "";
        public string Subject { get; set; } = "";
        public string MessageBody { get; set; } = "";
        /// <summary>How the report is attached (a PDF when not set).</summary>
        public FastReport.Export.ExportBase Export { get; set; }

        /// <summary>Sends one message to Address with each report exported as an attachment; with no address
        /// there is no one to send to and nothing is sent.</summary>
        public void SendEmail(params Report[] reports)
        {
            var to = (Address ?? "").Split(new[] { ';', ',' }, StringSplitOptions.RemoveEmptyEntries).Select(a => a.Trim()).Where(a => a.Length > 0).ToList();
            if (to.Count == 0) return;
            var export = Export ?? new FastReport.Export.Pdf.PDFExport();
            using (var message = new MailMessage { From = new MailAddress(Account.Address), Subject = Subject ?? "", Body = MessageBody ?? "" })
            using (var client = new SmtpClient(Account.Host, Account.Port) { EnableSsl = Account.EnableSSL })
            {
                foreach (var a in to) message.To.Add(a);
                foreach (var report in reports)
                {
                    var data = new MemoryStream();
                    report.Export(export, data);
                    data.Position = 0;
                    var name = Path.GetFileNameWithoutExtension(report.FileName ?? "Report");
                    message.Attachments.Add(new Attachment(data, (string.IsNullOrEmpty(name) ? "Report" : name) + export.Extension));
                }
                if (!string.IsNullOrEmpty(Account.UserName)) client.Credentials = new NetworkCredential(Account.UserName, Account.Password);
                client.Send(message);
            }
        }
    }
}
