// Stands in for Microsoft.VisualBasic.Compatibility (VB6 compatibility library), of which the program
// calls only VB6.Support.Format(value, "0.00"), reached as `VB6.Format` through an alias of the VB6
// namespace, an alias of the Support module, or `Imports Microsoft.VisualBasic.Compatibility`.
// Support is a VB module (StandardModule) so that its members also stand in the VB6 namespace.
using Microsoft.VisualBasic.CompilerServices;

namespace Microsoft.VisualBasic.Compatibility.VB6
{
    [StandardModule]
    public static class Support
    {
        /// <summary>VB6's Format: the value formatted with a named or user-defined format, as Strings.Format does.</summary>
        public static string Format(object Expression, string Style = "")
        {
            return Strings.Format(Expression, Style);
        }
    }
}

// One file imports the VB5 namespace without using it; this keeps that import resolvable.
namespace Microsoft.VisualBasic.Compatibility.VB5
{
    internal static class ImportAnchor { }
}
