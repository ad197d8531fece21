// Stand-in for the VB6 compatibility library (Microsoft.VisualBasic.Compatibility), which is not
// to be had on this machine: only the members that 004, 006 and 008 call.
using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace Microsoft.VisualBasic.Compatibility.VB6
{
    [StandardModule]
    public static class Support
    {
        /// <summary>VB6's Format: a numeric string (such as "&amp;h1A") is formatted as a number.</summary>
        public static string Format(object Expression, string Style = "")
        {
            if (Expression is string text && Information.IsNumeric(text))
                Expression = Conversions.ToDouble(text);
            return Strings.Format(Expression, Style);
        }

        /// <summary>A copy of the array with the same bounds and elements.</summary>
        public static Array CopyArray(Array SourceArray)
        {
            return (Array)SourceArray?.Clone();
        }
    }
}
