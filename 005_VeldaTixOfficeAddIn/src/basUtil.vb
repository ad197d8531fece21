Imports Microsoft.Win32
Imports Word = Microsoft.Office.Interop.Word

''' <summary>
''' State that Connect shares with frmSignatures, and the read of the Word plug-in's settings that
''' esWord's Section module writes under HKEY_CURRENT_USER.
''' </summary>
Module basUtil
    ''' <summary>The Word application whose active document frmSignatures lists the fields of.</summary>
    Public MSWordObject As Word.Application
    ''' <summary>Set by frmSignatures: True when it was cancelled.</summary>
    Public Cancelled As Boolean
    ''' <summary>Set by frmSignatures: the name (AlternativeText) of the field chosen to sign.</summary>
    Public SignName As String

    ''' <summary>
    ''' Reads a value of a key under HKEY_CURRENT_USER into KeyVal. A missing key or value gives
    ''' False and an empty KeyVal.
    ''' </summary>
    Public Function GetKeyValue(ByVal KeyName As String, ByVal ValueName As String, ByRef KeyVal As String) As Boolean
        Dim key As RegistryKey = Registry.CurrentUser.OpenSubKey(KeyName)
        If key Is Nothing Then
            KeyVal = ""
            Return False
        End If
        KeyVal = CStr(key.GetValue(ValueName))
        key.Close()
        Return KeyVal <> ""
    End Function
End Module
