Option Strict Off
Option Explicit On
Namespace esExcel
''' <summary>State that eSignExcel shares with frmSections.</summary>
Module basUtil
    ''' <summary>The first resource number of the language in use, less one (100: English).</summary>
    Public lngLangIndex As Integer
    ''' <summary>Set by frmSections: True when it was cancelled.</summary>
    Public Cancelled As Boolean
    ''' <summary>Set by frmSections: the chosen sheet numbers ("1,3"), empty for the whole workbook.</summary>
    Public StrSheets As String
    Public frmSheetsShown As Boolean
    ''' <summary>Digests already taken, by workbook FullName; FeedGrabber uses and removes one.</summary>
    Public HasherCollection As New Collection
End Module
End Namespace
