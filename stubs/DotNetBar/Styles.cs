// Stand-in for DevComponents DotNetBar (style objects, StyleManager, forms), written from the program's calls.
// Styles are plain property bags: the designers set them, the AdvTree reads TextColor/BackColor/Font.
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace DevComponents.DotNetBar
{
    public class Office2007Form : Form
    {
        /// <summary>
        /// Validates the focused control and writes its data bindings back to their source, as the
        /// program's save buttons expect (Mono's ContainerControl.Validate leaves the bindings unwritten).
        /// </summary>
        public new bool Validate()
        {
            bool valid = base.Validate();
            for (Control c = ActiveControl; c != null; c = (c as ContainerControl)?.ActiveControl)
            {
                foreach (Binding b in c.DataBindings) b.WriteValue();
            }
            return valid;
        }
    }
    public class OfficeForm : Office2007Form { }
    public class Office2007RibbonForm : Office2007Form { }

    public class StyleManager : Component
    {
        public StyleManager(IContainer container) { container?.Add(this); }
        public eStyle ManagerStyle { get; set; }
        public Metro.ColorTables.MetroColorGeneratorParameters MetroColorParameters { get; set; }
    }

    public static class BarUtilities { public static bool UseTextRenderer { get; set; } }

    public class ElementStyle
    {
        public string Name { get; set; }
        public string Class { get; set; }
        public string Description { get; set; }
        public Font Font { get; set; }
        public eCornerType CornerType { get; set; }
        public int CornerDiameter { get; set; }
        public Color TextColor { get; set; }
        public Color TextShadowColor { get; set; }
        public Point TextShadowOffset { get; set; }
        public Color BackColor { get; set; }
        public Color BackColor2 { get; set; }
        public int BackColorGradientAngle { get; set; }
        public Color BorderColor { get; set; }
        public eColorSchemePart BackColorSchemePart { get; set; }
        public eColorSchemePart BackColor2SchemePart { get; set; }
        public eColorSchemePart BorderColorSchemePart { get; set; }
        public eColorSchemePart TextColorSchemePart { get; set; }
        public eStyleBorderType BorderBottom { get; set; }
        public eStyleBorderType BorderLeft { get; set; }
        public eStyleBorderType BorderRight { get; set; }
        public eStyleBorderType BorderTop { get; set; }
        public int BorderBottomWidth { get; set; }
        public int BorderLeftWidth { get; set; }
        public int BorderRightWidth { get; set; }
        public int BorderTopWidth { get; set; }
        public eStyleTextAlignment TextAlignment { get; set; }
        public eStyleTextAlignment TextLineAlignment { get; set; }
        public int PaddingBottom { get; set; }
        public int PaddingLeft { get; set; }
        public int PaddingRight { get; set; }
        public int PaddingTop { get; set; }
    }

    public class ElementStyleCollection : Collection<ElementStyle> { }

    public class ColorEx { public Color Color { get; set; } }
    public class ItemStyle { public ColorEx BackColor1 { get; } = new ColorEx(); }

    /// <summary>DotNetBar's own padding object (SuperTabControl.ItemPadding), not System.Windows.Forms.Padding.</summary>
    public class Padding
    {
        public int Left { get; set; }
        public int Right { get; set; }
        public int Top { get; set; }
    }

    public class RibbonLocalization
    {
        public string MaximizeRibbonText { get; set; }
        public string MinimizeRibbonText { get; set; }
        public string QatAddItemText { get; set; }
        public string QatCustomizeMenuLabel { get; set; }
        public string QatCustomizeText { get; set; }
        public string QatDialogAddButton { get; set; }
        public string QatDialogCancelButton { get; set; }
        public string QatDialogCaption { get; set; }
        public string QatDialogCategoriesLabel { get; set; }
        public string QatDialogOkButton { get; set; }
        public string QatDialogPlacementCheckbox { get; set; }
        public string QatDialogRemoveButton { get; set; }
        public string QatPlaceAboveRibbonText { get; set; }
        public string QatPlaceBelowRibbonText { get; set; }
        public string QatRemoveItemText { get; set; }
    }
}

namespace DevComponents.DotNetBar.Metro.ColorTables
{
    public class MetroColorGeneratorParameters
    {
        readonly Color canvasColor, baseColor;
        public MetroColorGeneratorParameters(Color canvasColor, Color baseColor) { this.canvasColor = canvasColor; this.baseColor = baseColor; }
    }
}
