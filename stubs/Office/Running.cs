// Stand-in plumbing shared by the Word and Excel stand-ins: the running applications that
// GetObject(, "Word.Application") finds, the embedding of signature controls created by class
// name (as Office creates them), and the error that Office raises for a refused call.
using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace OfficeStandIn
{
    static class Running
    {
        static readonly Dictionary<string, object> apps = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);

        internal static void Register(string progId, object application) { lock (apps) apps[progId] = application; }

        internal static void Unregister(string progId, object application)
        {
            lock (apps) if (apps.TryGetValue(progId, out var a) && a == application) apps.Remove(progId);
        }

        internal static object Find(string progId) { lock (apps) return apps.TryGetValue(progId, out var a) ? a : null; }
    }

    static class Embedding
    {
        /// <summary>Creates an embedded control by its class name and tells it the document it sits in.</summary>
        internal static object Create(string classType, object document, string host)
        {
            object control = Interaction.CreateObject(classType);
            control.GetType().GetMethod("SetSite")?.Invoke(control, new[] { document, host });
            return control;
        }

        /// <summary>Hands an OLE verb (0 is the primary verb, a double-click) to the control.</summary>
        internal static void DoVerb(object control, int verb)
        {
            control.GetType().GetMethod("DoVerb")?.Invoke(control, new object[] { verb });
        }

        internal static Exception Refused(string message) => new COMException(message, unchecked((int)0x800A1066));
    }
}

/// <summary>
/// GetObject(, "Word.Application") and GetObject(, "Excel.Application") give the running stand-in
/// application; Mono's runtime always raises 429 for that form. As a module in the global
/// namespace it is found before Interaction.GetObject; everything else is handed on to it.
/// </summary>
[StandardModule]
public static class OfficeGetObject
{
    public static object GetObject(string PathName = null, string Class = null)
    {
        object app = string.IsNullOrEmpty(PathName) && Class != null ? OfficeStandIn.Running.Find(Class) : null;
        return app ?? Interaction.GetObject(PathName, Class);
    }
}
