Option Explicit On

Imports System.Runtime.InteropServices

Namespace eSign
''' <summary>
''' The Guid, member order and DispIds must match the agent's definition exactly, as for IGrabber.
''' Version is a Byte, so it can only report 0 to 255.
''' </summary>
<ComImport>
<Guid("12F4A994-21DD-11D4-AE59-0050BAD438CD")>
Public Interface IDocInfo
    'This function is called to request the document's unique identifier.
    <DispId(1610809345)>
    Function DocID(<[In], Out, MarshalAs(UnmanagedType.Interface)> ByRef SignObj As IGrabber) As <MarshalAs(UnmanagedType.BStr)> String
    'Called on the client side to feed the document's content to the agent's grabber.
    <DispId(1610809346)>
    Sub FeedGrabber(<[In], Out, MarshalAs(UnmanagedType.Interface)> ByRef SignObj As IGrabber)
    'The version of the grabber interface this was built with.
    <DispId(1745027072)> ReadOnly Property Version() As Byte
End Interface
End Namespace
