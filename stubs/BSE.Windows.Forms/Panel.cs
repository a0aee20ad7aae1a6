// Stands in for BSE.Windows.Forms.Panel, a panel with a coloured caption bar, of which the program has one
// (Documentos.Panel6, set up only by its designer: caption font and colours, border colours, no image).
// Built on a Windows Forms Panel: it draws its Text in a caption bar with the colours it is given.
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace BSE.Windows.Forms
{
    public class Panel : System.Windows.Forms.Panel
    {
        private Font captionFont = new Font(FontFamily.GenericSansSerif, 9f, FontStyle.Bold);

        public Panel()
        {
            SetStyle(ControlStyles.ResizeRedraw | ControlStyles.OptimizedDoubleBuffer | ControlStyles.SupportsTransparentBackColor, true);
            Padding = new Padding(1, CaptionHeight + 1, 1, 1);
        }

        public Color BorderColor { get; set; } = SystemColors.ActiveBorder;
        public Color InnerBorderColor { get; set; } = Color.White;
        public Color CaptionForeColor { get; set; } = SystemColors.ActiveCaptionText;
        public Color CollapsedCaptionForeColor { get; set; } = SystemColors.ControlText;
        public Color CloseIconForeColor { get; set; } = SystemColors.ActiveCaptionText;
        public Color ColorCaptionGradientBegin { get; set; } = SystemColors.GradientActiveCaption;
        public Color ColorCaptionGradientMiddle { get; set; } = SystemColors.ActiveCaption;
        public Color ColorCaptionGradientEnd { get; set; } = SystemColors.ActiveCaption;
        public Color ColorContentPanelGradientBegin { get; set; }
        public Color ColorContentPanelGradientEnd { get; set; }
        public Image Image { get; set; }

        public Font CaptionFont
        {
            get { return captionFont; }
            set { captionFont = value ?? captionFont; Padding = new Padding(1, CaptionHeight + 1, 1, 1); Invalidate(); }
        }

        private int CaptionHeight { get { return captionFont.Height + 6; } }

        protected override void OnTextChanged(System.EventArgs e) { base.OnTextChanged(e); Invalidate(); }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var g = e.Graphics;
            var content = new Rectangle(0, CaptionHeight, Width - 1, Height - CaptionHeight - 1);
            if (!ColorContentPanelGradientBegin.IsEmpty && !ColorContentPanelGradientEnd.IsEmpty && content.Height > 0 && content.Width > 0)
                using (var b = new LinearGradientBrush(content, ColorContentPanelGradientBegin, ColorContentPanelGradientEnd, LinearGradientMode.Vertical))
                    g.FillRectangle(b, content);
            var caption = new Rectangle(0, 0, Width, CaptionHeight);
            if (caption.Width > 0)
            {
                using (var b = new LinearGradientBrush(caption, ColorCaptionGradientBegin, ColorCaptionGradientEnd, LinearGradientMode.Vertical))
                {
                    var blend = new ColorBlend(3);
                    blend.Colors = new[] { ColorCaptionGradientBegin, ColorCaptionGradientMiddle, ColorCaptionGradientEnd };
                    blend.Positions = new[] { 0f, 0.5f, 1f };
                    b.InterpolationColors = blend;
                    g.FillRectangle(b, caption);
                }
                int x = 4;
                if (Image != null) { g.DrawImage(Image, x, (CaptionHeight - 16) / 2, 16, 16); x += 20; }
                TextRenderer.DrawText(g, Text, captionFont, new Rectangle(x, 0, Width - x, CaptionHeight), CaptionForeColor,
                    TextFormatFlags.VerticalCenter | TextFormatFlags.Left | TextFormatFlags.EndEllipsis);
            }
            using (var p = new Pen(InnerBorderColor)) g.DrawRectangle(p, 1, 1, Width - 3, Height - 3);
            using (var p = new Pen(BorderColor)) g.DrawRectangle(p, 0, 0, Width - 1, Height - 1);
        }
    }
}
