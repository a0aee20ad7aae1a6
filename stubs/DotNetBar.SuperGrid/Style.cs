// Stand-in for the DotNetBar SuperGrid library (DevComponents.DotNetBar.SuperGrid.Style),
// written from the program's calls: the cell style objects that columns and the
// Get*Style events hand out.
using System.Drawing;

namespace DevComponents.DotNetBar.SuperGrid.Style
{
    public enum Alignment { NotSet, MiddleLeft, MiddleCenter, MiddleRight }

    public enum StyleType { Default }

    public class Background
    {
        public Color Color1 { get; set; }
    }

    public class Padding
    {
        public int Right { get; set; }
    }

    public class Thickness
    {
        public int Left { get; set; }
        public int Right { get; set; }
    }

    /// <summary>How one cell is drawn: alignment, font, colours, padding.</summary>
    public class CellVisualStyle
    {
        public Alignment Alignment { get; set; }
        public Font Font { get; set; }
        public Color TextColor { get; set; }
        public Background Background { get; } = new Background();
        public Padding Padding { get; } = new Padding();
        public Thickness BorderThickness { get; } = new Thickness();

        internal CellVisualStyle CopyOver(Font font)
        {
            var s = new CellVisualStyle { Alignment = Alignment, Font = Font ?? font, TextColor = TextColor };
            s.Background.Color1 = Background.Color1;
            s.Padding.Right = Padding.Right;
            s.BorderThickness.Left = BorderThickness.Left;
            s.BorderThickness.Right = BorderThickness.Right;
            return s;
        }
    }

    public class CellVisualStyles
    {
        public CellVisualStyle Default { get; } = new CellVisualStyle();
    }
}
