Imports System.Runtime.InteropServices

Namespace eSign
''' <summary>
''' OCX Data Grabber
''' Note: This is broken out to an OCX because COM, and as such we can generate the COM definition
''' </summary>
<ComImport(), Guid("F7F8162B-91D7-42E9-A7D0-290FC7EEA16C")>
Public Interface IGrabber

#Region "Accessing external container"
    ''' <summary>
    ''' The object comes back as a VARIANT. Late-bound callers rely on these DispId values, so keep
    ''' them unchanged.
    ''' </summary>
    <DispId(&H60030001)>
    Function GetParent() As <MarshalAs(UnmanagedType.Struct)> Object
#End Region

#Region "Methods"
    ''' <summary>
    ''' ByRef with In and Out lets the component return a different array on each call.
    ''' </summary>
    <DispId(&H60030002)>
    Sub GrabBytes(<[In], Out> ByRef NextFeed As Array)
    <DispId(&H60030003)>
    Sub FinishGrab()
#End Region

#Region "Properties"
    <DispId(&H68030004)>
    Property OrgDocName As <MarshalAs(UnmanagedType.BStr)> String
#End Region

End Interface
End Namespace
