// Stand-in for Office Core (a host program's type library): the types that the add-in implements
// or reads, as it calls them. Extensibility comes from NuGet (Microsoft.VisualStudio.Interop).
using System;

namespace Microsoft.Office.Core
{
    /// <summary>Implemented by an add-in that gives the host its ribbon XML.</summary>
    public interface IRibbonExtensibility
    {
        string GetCustomUI(string RibbonID);
    }

    /// <summary>The ribbon control that a callback was called for.</summary>
    public interface IRibbonControl
    {
        string Id { get; }
        object Context { get; }
        string Tag { get; }
    }

    public enum MsoShapeType
    {
        msoAutoShape = 1,
        msoOLEControlObject = 12,
    }
}
