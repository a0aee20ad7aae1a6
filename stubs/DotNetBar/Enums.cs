// Stand-in for DevComponents DotNetBar (enums), written from the program's calls: only the values the code names.
// eStyle keeps the ordinal codes the program stores in My.Settings.Estilo (0-3, 8, 9; 4-7 are cast from numbers).
namespace DevComponents.DotNetBar
{
    public enum eStyle { Office2007Blue = 0, Office2007Silver = 1, Office2007Black = 2, Office2007VistaGlass = 3, Office2010Blue = 5, Windows7Blue = 7, VisualStudio2010Blue = 8, Metro = 9, OfficeMobile2014 = 13 }
    public enum eDotNetBarStyle { Office2007 = 2, Office2010 = 8, StyleManagerControlled = 12 }
    public enum eButtonColor { BlueWithBackground = 2, Office2007WithBackground = 5, OrangeWithBackground = 6, BlueOrb = 8 }
    public enum eButtonStyle { Default, ImageAndText }
    public enum eImagePosition { Left, Top }
    public enum eItemAlignment { Near, Center, Far }
    public enum eBarType { Toolbar, StatusBar }
    public enum eBorderSide { None, Bottom }
    public enum eBorderType { None, SingleLine }
    public enum eColorSchemePart { None, PanelBackground, PanelBackground2, PanelBorder, PanelText, ItemText }
    public enum eCornerType { Inherit, Square, Rounded }
    public enum eGrabHandleStyle { None, ResizeHandle }
    public enum eHorizontalItemsAlignment { Left, Center }
    public enum eVerticalItemsAlignment { Top, Middle }
    public enum eHotTrackingStyle { Default, Image }
    public enum eMenuVisibility { VisibleAlways }
    public enum eOrientation { Horizontal, Vertical }
    public enum eRibbonTabGroupColor { Default, BrightBlue }
    public enum eStyleBackgroundImage { Stretch, BottomRight }
    public enum eStyleBorderType { None, Solid, Single }
    public enum eStyleTextAlignment { Near, Center }
    public enum eSuperTabStyle { Office2007, Office2010BackstageBlue }
    public enum eTabLayoutType { FixedWithNavigationBox }
    public enum eTabStripAlignment { Top, Left }
    public enum eTabStripStyle { Office2007Dock }
}

namespace DevComponents.Editors
{
    public enum eDateTimePickerFormat { Long, Custom }
    public enum eHorizontalAlignment { Left }
}
