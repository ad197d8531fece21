' Launches a preferences dialog through a late-bound COM object, allowing only one running copy of
' the process. Main first checks for another process with the same name, then reads a language
' string from the registry with GetKeyValue. It then creates the COM object and calls its
' Preferences member. If that fails, Main uses the language string to pick an English or German
' message box.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Module basUtil
	
	Private Declare Function RegOpenKeyEx Lib "advapi32" Alias "RegOpenKeyExA" (ByVal hKey As Integer, ByVal lpSubKey As String, ByVal ulOptions As Integer, ByVal samDesired As Integer, ByRef phkResult As Integer) As Integer
	Private Declare Function RegQueryValueEx Lib "advapi32" Alias "RegQueryValueExA" (ByVal hKey As Integer, ByVal lpValueName As String, ByVal lpReserved As Integer, ByRef lpType As Integer, ByVal lpData As String, ByRef lpcbData As Integer) As Integer
	Private Declare Function RegCloseKey Lib "advapi32" (ByVal hKey As Integer) As Integer
	
	Const READ_CONTROL As Integer = &H20000
	Const KEY_QUERY_VALUE As Short = &H1s
	''' <summary>
	''' Grants only value queries plus read access to the key's security data, which is all
	''' GetKeyValue needs.
	''' </summary>
	Const KEY_READ As Integer = (READ_CONTROL Or KEY_QUERY_VALUE)
	Const HKEY_LOCAL_MACHINE As Integer = &H80000002
	Const ERROR_SUCCESS As Short = 0
	Const REG_SZ As Short = 1
	Const REG_DWORD As Short = 4
	Const RegInfoPath As String = "Software\VeldaTix\Desktop\8.0"
	
	Private Function GetKeyValue(ByRef KeyRoot As Integer, ByRef KeyName As String, ByRef SubKeyRef As String, ByRef KeyVal As String) As Boolean
		Dim i As Integer
		Dim hKey As Integer
		Dim KeyValType As Integer
		'open Info Key subkey in registry
		Dim rc As Integer = RegOpenKeyEx(KeyRoot, KeyName, 0, KEY_READ, hKey)
		' Any nonzero API status counts as True here, so every failure jumps to the error exit.
		If rc Then GoTo GetKeyError
		'query the value and get the query size
		Dim tmpVal As String = New String(Chr(0), 1024)
		Dim KeyValSize As Integer = 1024
		rc = RegQueryValueEx(hKey, SubKeyRef, 0, KeyValType, tmpVal, KeyValSize)
		If rc <> 0 Then GoTo GetKeyError
		' KeyValSize comes back as the byte count written. For strings this includes the trailing
		' null, so "English" returns 8 and is cut to 7 characters.
		If Asc(Mid(tmpVal, KeyValSize, 1)) = 0 Then
			tmpVal = Left(tmpVal, KeyValSize - 1)
		Else
			tmpVal = Left(tmpVal, KeyValSize)
		End If
		
		'retrieve the key's value
		Select Case KeyValType
			Case REG_SZ
				'For strings
				KeyVal = tmpVal
			Case REG_DWORD
				' For DWords
				For i = Len(tmpVal) To 1 Step - 1
					KeyVal = KeyVal & Right("0" & Hex(Asc(Mid(tmpVal, i, 1))), 2)
				Next 
				KeyVal = VB6.Format("&h" & KeyVal)
		End Select
		
		GetKeyValue = True
		rc = RegCloseKey(hKey)
		Exit Function
		
GetKeyError: 
		KeyVal = ""
		GetKeyValue = False
		rc = RegCloseKey(hKey)
	End Function
	
	Public Function PrevInstance() As Boolean
		' The returned array includes this process itself, so an upper bound above 0 means at
		' least two processes share the name.
		If UBound(System.Diagnostics.Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess.ProcessName)) > 0 Then
			PrevInstance = True
		Else
			PrevInstance = False
		End If
	End Function
	
	Sub Main()
		Dim strSource As String
		Dim objPref As Object
		Dim retval As Boolean
		
		If PrevInstance = True Then Exit Sub
		
		On Error GoTo GetLangError
		
		' On failure strSource stays empty, which the error handler treats like English.
		retval = GetKeyValue(HKEY_LOCAL_MACHINE, RegInfoPath, "Language", strSource)
		
		objPref = CreateObject("esPref.UserPreferences")
		If objPref Is Nothing = False Then objPref.Preferences
		
		Exit Sub
		
GetLangError: 
		
		If strSource = "English" Or strSource = vbNullString Then
			' Error 429 is the runtime error raised when CreateObject cannot create the named
			' component. Languages other than English or German show no message.
			If Err.Number = 429 Then
				MsgBox("The preferences component of VeldaTix has not been registered properly.", MsgBoxStyle.Information, "VeldaTix")
			Else
				MsgBox("An internal error occured.  If the problem persists, contact your vendor.", MsgBoxStyle.Information, "VeldaTix")
			End If
		ElseIf strSource = "German" Then 
			If Err.Number = 429 Then
				MsgBox("Archivdatei esPref.dll fehlt oder ist nicht richtig registriert.", MsgBoxStyle.Information, "VeldaTix")
			Else
				MsgBox("Ein interner Fehler ist aufgetreten. Wenn das Problem bleibt, wenden Sie sich an VeldaTix.", MsgBoxStyle.Information, "VeldaTix")
			End If
		End If
	End Sub
End Module
