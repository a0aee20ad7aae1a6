// Part of the FastReport stand-in (see Report.cs): FastReport.Preview.PreviewControl (FrmImpairments shows a
// report saved with SavePrepared through PreviewControl.Load), the preview window of Report.Show (a
// PreviewControl in a form) and the plain .frx editor of Report.Design. The toolbar follows
// Config.PreviewSettings.Buttons: Print, Save (as PDF), Zoom, Navigator (pages), Close.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using System.Xml.Linq;
using FastReport.Utils;

namespace FastReport.Preview
{
    /// <summary>
    /// Draws a prepared report as one bitmap per page at 96 dpi times the zoom, shows the current
    /// page in a scrolling panel, and rebuilds the toolbar from the process-wide
    /// Config.PreviewSettings.Buttons each time a report is shown. PreviewForm hosts this control
    /// and hands it its report when the form loads.
    /// </summary>
    public class PreviewControl : UserControl
    {
        private readonly ToolStrip bar = new ToolStrip { GripStyle = ToolStripGripStyle.Hidden };
        private readonly Panel view = new Panel { Dock = DockStyle.Fill, AutoScroll = true, BackColor = SystemColors.AppWorkspace };
        private readonly PictureBox sheet = new PictureBox { SizeMode = PictureBoxSizeMode.AutoSize, BackColor = Color.White };
        private readonly ToolStripLabel pageLabel = new ToolStripLabel();
        private List<Bitmap> sheets = new List<Bitmap>();
        private PreparedReport report;
        private int page;
        private float zoom = 1;

        public PreviewControl()
        {
            view.Controls.Add(sheet);
            Controls.Add(view);
            Controls.Add(bar);
            PageOffset = new Point(10, 10);
        }

        /// <summary>
        /// In this stub the style is only stored and changes nothing, unlike FastReport, whose
        /// preview takes on the chosen visual style.
        /// </summary>
        public UIStyle UIStyle { get; set; }

        /// <summary>Where the page sits in the view.</summary>
        public Point PageOffset { get { return sheet.Location; } set { sheet.Location = value; } }

        /// <summary>Shows a report saved with Report.SavePrepared.</summary>
        public new void Load(string fileName) { Show(PreparedReport.Load(fileName)); }

        internal void Show(PreparedReport prepared)
        {
            report = prepared;
            page = 0;
            BuildToolbar();
            Draw();
        }

        private void BuildToolbar()
        {
            bar.Items.Clear();
            var buttons = Config.PreviewSettings.Buttons;
            if ((buttons & PreviewButtons.Print) != 0)
                bar.Items.Add("Imprimir", null, (s, e) => report.Print(new PrintSettings()));
            if ((buttons & PreviewButtons.Save) != 0) bar.Items.Add("Guardar PDF", null, (s, e) => SavePdf());
            if ((buttons & PreviewButtons.Zoom) != 0)
            {
                bar.Items.Add("+", null, (s, e) => { zoom = Math.Min(4, zoom * 1.25f); Draw(); });
                bar.Items.Add("-", null, (s, e) => { zoom = Math.Max(0.25f, zoom / 1.25f); Draw(); });
            }
            if ((buttons & PreviewButtons.Navigator) != 0)
            {
                bar.Items.Add("<", null, (s, e) => { if (page > 0) { page--; ShowPage(); } });
                bar.Items.Add(pageLabel);
                bar.Items.Add(">", null, (s, e) => { if (page < sheets.Count - 1) { page++; ShowPage(); } });
            }
            if ((buttons & PreviewButtons.Close) != 0 && ParentForm is PreviewForm)
                bar.Items.Add("Fechar", null, (s, e) => ParentForm.Close());
        }

        private void Draw()
        {
            foreach (var b in sheets) b.Dispose();
            sheets = report == null ? new List<Bitmap>() : report.Render(96 * zoom);
            if (page >= sheets.Count) page = Math.Max(0, sheets.Count - 1);
            ShowPage();
        }

        private void ShowPage()
        {
            sheet.Image = sheets.Count > 0 ? sheets[page] : null;
            pageLabel.Text = (sheets.Count == 0 ? 0 : page + 1) + " / " + sheets.Count;
        }

        private void SavePdf()
        {
            using (var dialog = new SaveFileDialog { Filter = "PDF|*.pdf", FileName = report.Name + ".pdf" })
            {
                if (dialog.ShowDialog(this) != DialogResult.OK) return;
                using (var stream = File.Create(dialog.FileName)) new Export.Pdf.PDFExport().Export(report, stream);
            }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) foreach (var b in sheets) b.Dispose();
            base.Dispose(disposing);
        }
    }

    /// <summary>The window of Report.Show.</summary>
    internal sealed class PreviewForm : Form
    {
        internal readonly PreviewControl Preview = new PreviewControl { Dock = DockStyle.Fill };
        private readonly PreparedReport report;

        public PreviewForm(PreparedReport report)
        {
            this.report = report;
            Text = report.Name;
            Size = new Size(900, 1000);
            StartPosition = FormStartPosition.CenterScreen;
            Controls.Add(Preview);
        }

        protected override void OnLoad(EventArgs e) { base.OnLoad(e); Preview.Show(report); }
    }

    /// <summary>The report layout as XML text, saved back to its .frx file.</summary>
    internal static class DesignForm
    {
        public static void Edit(Report report, XElement layout)
        {
            using (var form = new Form { Text = report.FileName, Size = new Size(900, 700), StartPosition = FormStartPosition.CenterScreen })
            {
                var text = new TextBox { Multiline = true, ScrollBars = ScrollBars.Both, WordWrap = false, Dock = DockStyle.Fill, Text = layout.ToString(), Font = new Font(FontFamily.GenericMonospace, 9) };
                var bar = new ToolStrip { GripStyle = ToolStripGripStyle.Hidden };
                bar.Items.Add("Guardar", null, (s, e) =>
                {
                    try
                    {
                        XDocument.Parse(text.Text).Save(report.FileName);
                        report.Load(report.FileName);
                    }
                    catch (Exception ex) { MessageBox.Show(form, ex.Message, form.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning); }
                });
                bar.Items.Add("Fechar", null, (s, e) => form.Close());
                form.Controls.Add(text);
                form.Controls.Add(bar);
                form.ShowDialog();
            }
        }
    }
}
