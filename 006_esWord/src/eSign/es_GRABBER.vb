Option Explicit On

Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.ComTypes

Namespace eSign
''' <summary>
''' The Guid, member order and DispIds must match the agent's definition exactly. A ComImport
''' interface is dual by default, so calls bind by vtable slot and by dispatch ID, and reordering or
''' renumbering members would call the wrong method.
''' </summary>
<ComImport>
<Guid("F7F8162B-91D7-42E9-A7D0-290FC7EEA16C")>
Public Interface IGrabber

    '
    'Grabs the signature metadata from agent so that it can be
    'displayed to the end user
    <DispId(1610809346)>
    Sub GrabBytes(<[In], Out> ByRef NextFeed As System.Array)
    '
    'Tells the agent that it can release any metadata from memory
    'it would normally do this in the destructor of the class,
    '   however, because we are a client of an out-of-process server the server may
    '   not be unloaded until some time after we have finished with it
    <DispId(1610809347)>
    Sub FinishGrab()
    ' Gets the document name to display to the client
    <DispId(1745027076)> Property OrgDocName() As <MarshalAs(UnmanagedType.BStr)> String
    'tells the grabber whether the user pressed cancel or not
    <DispId(1745027077)> WriteOnly Property Cancelled() As Boolean
End Interface
End Namespace

Namespace eSign
''' <summary>
''' The same binding rule applies here as for IGrabber. Version is a Byte, so it can only report 0
''' to 255.
''' </summary>
<ComImport>
<Guid("12F4A994-21DD-11D4-AE59-0050BAD438CD")>
Public Interface IDocInfo
    'This function is called to request the document's unique identifier.
    '   It is usually generated from the document's contents but could be provided
    'as part of the metadata
    <DispId(1610809345)>
    Function DocID(<[In], Out, MarshalAs(UnmanagedType.Interface)> ByRef SignObj As IGrabber) As <MarshalAs(UnmanagedType.BStr)> String
    'This function is then called on the client side to create its own implementation
    '   of the grabber interface and to feed it to the agent
    <DispId(1610809346)>
    Sub FeedGrabber(<[In], Out, MarshalAs(UnmanagedType.Interface)> ByRef SignObj As IGrabber)
    'The version of the grabber interface this was built with.
    <DispId(1745027072)> ReadOnly Property Version() As Byte
End Interface
End Namespace
