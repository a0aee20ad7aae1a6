// Stand-in for DevComponents DotNetBar.Controls and DevComponents.Editors, written from the program's calls.
// Each control is the Windows Forms control it resembles plus the style properties the designers set.
using System;
using System.Drawing;
using System.Windows.Forms;
using DevComponents.DotNetBar;
using DevComponents.Editors;
using DevComponents.Editors.DateTimeAdv;

namespace DevComponents.DotNetBar.Controls
{
    public class InputButtonSettings { public string Tooltip { get; set; } }

    public class TextBoxX : TextBox
    {
        public ElementStyle Border { get; } = new ElementStyle();
        /// <summary>
        /// No custom buttons are drawn in the box, so these settings, tooltip included, have no
        /// effect. DotNetBar's TextBoxX can show such buttons beside the text.
        /// </summary>
        public InputButtonSettings ButtonCustom { get; } = new InputButtonSettings();
        public InputButtonSettings ButtonCustom2 { get; } = new InputButtonSettings();
    }

    public class ComboBoxEx : ComboBox
    {
        public eDotNetBarStyle Style { get; set; }

        /// <summary>The designer sets an owner-draw mode: draw each item's text.</summary>
        protected override void OnDrawItem(DrawItemEventArgs e)
        {
            e.DrawBackground();
            if (e.Index >= 0)
                TextRenderer.DrawText(e.Graphics, GetItemText(Items[e.Index]), e.Font ?? Font, e.Bounds, e.ForeColor,
                    TextFormatFlags.Left | TextFormatFlags.VerticalCenter);
            e.DrawFocusRectangle();
            base.OnDrawItem(e);
        }
    }

    public class CheckBoxX : CheckBox
    {
        public ElementStyle BackgroundStyle { get; } = new ElementStyle();
        public eDotNetBarStyle Style { get; set; }
    }

    public class Slider : TrackBar
    {
        public ElementStyle BackgroundStyle { get; } = new ElementStyle();
        public eDotNetBarStyle Style { get; set; }
    }

    public class GroupPanel : GroupBox
    {
        public ElementStyle Style { get; } = new ElementStyle();
        public ElementStyle StyleMouseDown { get; } = new ElementStyle();
        public ElementStyle StyleMouseOver { get; } = new ElementStyle();
        public Color CanvasColor { get; set; }
        public Color DisabledBackColor { get; set; }
        public eDotNetBarStyle ColorSchemeStyle { get; set; }
    }

    public class DataGridViewX : DataGridView { }

    public class DataGridViewLabelXColumn : DataGridViewTextBoxColumn
    {
        public Color SingleLineColor { get; set; }
        public string Text { get; set; }
    }

    public class DataGridViewDoubleInputColumn : DataGridViewTextBoxColumn
    {
        public ElementStyle BackgroundStyle { get; } = new ElementStyle();
        /// <summary>
        /// Increment, MinValue and MaxValue are only stored: cells edit as plain text with no range
        /// check, unlike DotNetBar's numeric input column.
        /// </summary>
        public double Increment { get; set; }
        public double MinValue { get; set; }
        public double MaxValue { get; set; }
    }

    public class DataGridViewIntegerInputColumn : DataGridViewTextBoxColumn
    {
        public ElementStyle BackgroundStyle { get; } = new ElementStyle();
        public int MinValue { get; set; }
        public int MaxValue { get; set; }
    }

    /// <summary>Date column; with Format = Custom the cells show CustomFormat.</summary>
    public class DataGridViewDateTimeInputColumn : DataGridViewTextBoxColumn
    {
        string customFormat;
        eDateTimePickerFormat format;

        public ElementStyle BackgroundStyle { get; } = new ElementStyle();
        public MonthCalendarItem MonthCalendar { get; } = new MonthCalendarItem();
        public string CustomFormat { get => customFormat; set { customFormat = value; ApplyFormat(); } }
        public eDateTimePickerFormat Format { get => format; set { format = value; ApplyFormat(); } }
        /// <summary>
        /// MinDate and MaxDate are not enforced, and only a Custom Format with a non-empty
        /// CustomFormat changes how cells display.
        /// </summary>
        public DateTime MinDate { get; set; }
        public DateTime MaxDate { get; set; }
        public eHorizontalAlignment InputHorizontalAlignment { get; set; }

        void ApplyFormat()
        {
            if (format == eDateTimePickerFormat.Custom && !string.IsNullOrEmpty(customFormat)) DefaultCellStyle.Format = customFormat;
        }
    }

    public class DataGridViewCheckBoxXColumn : DataGridViewCheckBoxColumn
    {
        public bool Checked { get; set; }
        public CheckState CheckState { get; set; }
        public object CheckValue { get; set; }
    }
}

namespace DevComponents.Editors.DateTimeAdv
{
    public class MonthCalendarItem
    {
        public ElementStyle BackgroundStyle { get; } = new ElementStyle();
        public ElementStyle CommandsBackgroundStyle { get; } = new ElementStyle();
        public ElementStyle NavigationBackgroundStyle { get; } = new ElementStyle();
        public Size CalendarDimensions { get; set; }
        public DateTime DisplayMonth { get; set; }
    }
}
