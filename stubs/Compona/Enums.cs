// Stands in for the enums of Compona's Windows.Forms edit controls that their Designer code names.
namespace Compona.Windows.Forms
{
    public enum BorderStyle { None, FixedSingle, FixedSingle3D, HeavyBox3D }
    public enum ImageAlign { Left, MiddleLeft }
    public enum FormatMode { Simple, Standard, String }
    public enum NegativeMode { None }
    public enum TextDisplayMode { BaseValue }
}

namespace Compona.Windows.Forms.ComboBox
{
    public enum DropDownStyle { DropDown, DropDownList }
}

namespace Compona.Windows.Forms.MaskedTextBox
{
    public enum TextFormat { None, Clipped, IncludeLiterals }
}

namespace Compona.Drawing.ControlPaint
{
    public enum ControlStyle { Default, XP, OfficeXPExtended }
}
