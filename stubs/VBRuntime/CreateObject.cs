// Stand-in for one Visual Basic runtime member: under Mono, Interaction.CreateObject fails with
// error 5 where Windows gives error 429 ("ActiveX component can't create object"), which 004 and
// 005 test for. As a module in the global namespace it is found before Interaction.CreateObject,
// with no change to the calls. The search itself is handed on to Mono's CreateObject.
using System;
using System.Runtime.InteropServices;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

[StandardModule]
public static class VBRuntimeInteraction
{
    const int CantCreateObject = unchecked((int)0x800A01AD); // error 429 in the VB facility

    public static object CreateObject(string ProgId, string ServerName = "")
    {
        try
        {
            return Interaction.CreateObject(ProgId, ServerName);
        }
        catch (Exception e) when (e.GetType() == typeof(Exception))
        {
            throw new COMException(e.Message, CantCreateObject);
        }
    }
}
