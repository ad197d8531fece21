' Module of shared public state and helpers for a Word add-in: it splits a comma-separated section
' list into a 1-based array, reads and writes settings under a fixed per-user registry key, and
' counts unsigned signature objects in the active document. The first configuration read creates
' the key and fills in default values. Writes only succeed once that key exists, so a read should
' come first. With Option Strict Off, the signature check can call IsSigned on an untyped OLE
' object at run time.
Option Strict Off
Option Explicit On

Imports Microsoft.Win32
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word

Namespace esWord
Module Section
    Private WordObj As Word.Application
    Public StrSections As String
    Public frmSectionsShown As Boolean
    Public Cancelled As Boolean
    Public SectionsToProtect() As Object
    Public chkDocSel As Short
    Public DocProtectionType As Short
    Public intUPs As Short
    ''' <summary>
    ''' The key is passed ByRef As Byte, so callers pass the first element of a key byte array and
    ''' its length separately.
    ''' </summary>
    Public Declare Sub Encrypt Lib "ESutil.dll" (ByRef Key As Byte, ByVal kl As Integer, ByVal Data() As Byte, ByVal nb As Integer)
    Public Declare Sub Decrypt Lib "ESutil.dll" (ByRef Key As Byte, ByVal kl As Integer, ByVal Data() As Byte, ByVal nb As Integer)

    ''' <summary>
    ''' ANSI Windows INI-file functions, declared for use by other code in the project.
    ''' </summary>
    Public Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer

    Public Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer

    Public ArrProSections() As Object
    Public intS As Short
    Public PrevProtectedSectionsFound As Boolean
    Public intSectionNo As Short
    Public intSectionList As Short
    Public SectionList() As Object
    Public NewPassword As String
    Public IsDocProtected As Boolean

    'UPGRADE_NOTE: Declaration of 'lngLangIndex' was changed from Long to Integer. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0BA686B4-0A95-476B-B959-8A893ADB9D88"'
    Public lngLangIndex As Integer


    ''' <summary>
    ''' Returns Nothing for an empty string. Results are 1-based and index 0 stays unused.
    ''' </summary>
    Public Function GetSections(ByRef StrSecVals As String) As Object
        Dim StrSectionVals() As Object
        If StrSecVals = vbNullString Then Exit Function
        ' A single value gives a two-slot array with element 1 set to Val of the input, so element
        ' 1 is numeric here but a string in the multi-value path.
        If InStr(StrSecVals, ",") = 0 Then
            ReDim Preserve StrSectionVals(1)
            StrSectionVals(1) = Val(StrSecVals)
            GetSections = VB6.CopyArray(StrSectionVals)
            Exit Function
        End If
        Dim strStart As String
        Dim intI As Short
        Dim strRemain As String
        strStart = StrSecVals
        ' Each pass moves one leading item into the array and trims it off the input. For "2,5,7",
        ' pass 1 stores "2" and leaves "5,7". Pass 2 stores "5" and leaves "7". Since no comma
        ' remains, "7" goes to index 3 and the loop ends.
        For intI = 1 To Len(strStart) - 1
            ReDim Preserve StrSectionVals(intI)
            strRemain = Mid(strStart, 1, InStr(strStart, ",") - 1)
            StrSectionVals(intI) = strRemain
            strStart = Mid(strStart, InStr(strStart, ",") + 1)
            If InStr(strStart, ",") = 0 Then
                ReDim Preserve StrSectionVals(intI + 1)
                StrSectionVals(intI + 1) = strStart
                Exit For
            End If
        Next intI
        GetSections = VB6.CopyArray(StrSectionVals)
    End Function


    Public Function ReadConfigurationEntry(ByRef strKey As String) As String
        Dim keyExists As RegistryKey
        ' Opens the key writable so it can be tested for existence. Nothing means this is the
        ' first use for this user.
        keyExists = Registry.CurrentUser.OpenSubKey("Software\VeldaTix\Desktop\8.0\Plug-in Settings\Word", True)
        If keyExists Is Nothing Then
            Registry.CurrentUser.CreateSubKey("Software\VeldaTix\Desktop\8.0\Plug-in Settings\Word").Close()
            keyExists = Registry.CurrentUser.OpenSubKey("Software\VeldaTix\Desktop\8.0\Plug-in Settings\Word", True)
            ' Defaults are stored as the strings "True" or "False", not booleans.
            keyExists.SetValue("Authentication Enabled", "False")
            keyExists.SetValue("Freeze Document", "False")
            keyExists.SetValue("HashWholeDocument", "True")
            keyExists.SetValue("ValidateOnSave", "True")
            keyExists.SetValue("ValidateOnPrint", "True")
            keyExists.SetValue("ValidateOnClose", "False")
            keyExists.Close()
        Else
            keyExists.Close()
        End If
        ' Reopens the key read-only through ReadRegValue.
        ReadConfigurationEntry = ReadRegValue("Software\VeldaTix\Desktop\8.0\Plug-in Settings\Word", strKey)
    End Function


    Public Sub WriteConfigurationEntry(ByRef strKey As String, ByRef strValue As String)
        Dim keyExists As RegistryKey
        keyExists = Registry.CurrentUser.OpenSubKey("Software\VeldaTix\Desktop\8.0\Plug-in Settings\Word", True)
        ' If the key has not yet been created by ReadConfigurationEntry, the write is silently
        ' dropped.
        If Not keyExists Is Nothing Then
            keyExists.SetValue(strKey, strValue)
            keyExists.Close()
        End If
    End Sub


    Public Function GetUnsignedCount() As Short

        GetUnsignedCount = 0

        Dim Shape As Word.InlineShape
        Dim sSignClass As String
        Dim oDoc As Object

        ' Scans only inline shapes of the active document of WordObj.
        For Each Shape In WordObj.ActiveDocument.InlineShapes

            ' Cleared on every shape so a class name from an earlier OLE shape cannot match a
            ' later non-OLE shape.
            sSignClass = Nothing

            'check to make sure the shape type is an OLE Object
            If (Shape.Type = Word.WdInlineShapeType.wdInlineShapeEmbeddedOLEObject) Then
                sSignClass = Shape.OLEFormat.ClassType
            End If

            'Is the control a signature control?
            If sSignClass = "eSign.eSignObj.1" Then
                oDoc = Shape.OLEFormat.Object
                ' Late-bound call on the signature object. Only objects reporting 0 are counted.
                If oDoc.IsSigned = 0 Then
                    GetUnsignedCount = GetUnsignedCount + 1
                End If

                oDoc = Nothing
            End If
        Next

    End Function


    Public Function ReadRegValue(ByRef sKeyName As String, ByRef sValueName As String) As String
        Dim keyExists As RegistryKey
        keyExists = Registry.CurrentUser.OpenSubKey(sKeyName, False) 'True writable or read only key depending on value
        ' CStr turns a missing value (Nothing) into an empty string.
        ReadRegValue = CStr(keyExists.GetValue(sValueName))
        keyExists.Close()
    End Function
End Module
End Namespace
