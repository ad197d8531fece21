' Password-protects the active Word document so that only tracked revisions, only comments or only
' form-field entry are allowed. SetWordObject must run before the form loads, because both Load
' and the OK handler reach the document through the stored WordObj reference. Load scales fonts
' and layout for high DPI, fills captions from language-indexed resources, sizes
' Section.SectionsToProtect and picks a default option. OK or Cancel then record the outcome in
' Section.Cancelled and close the form.
Option Strict Off
Option Explicit On
Imports Microsoft.Office.Interop
Namespace esWord
Partial Friend Class frmProtectDocument
	Inherits System.Windows.Forms.Form
	
	Private WordObj As Word.Application
	Private i As Short
	
	'---------------------------------------------------------------------------------------
	' Procedure : SetWordObject
	' DateTime  : 26/07/2004
	' Purpose   : Sets the WordObj object variable.  WordApp is passed as a byval
	'             parameter to the Application object of the document running this form.
	'---------------------------------------------------------------------------------------
	'
	Public Sub SetWordObject(ByVal WordApp As Word.Application)
		
		WordObj = WordApp
		
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		
		' Records the dismissal in the shared Section.Cancelled flag before closing, with no
		' protection applied.
		Section.Cancelled = True
		Me.Close()
		
	End Sub
	
	'Protects the document for the chosen kind of change, with the password, which is required.
	'The designer's constructor hands cmdOK's Click to this procedure.
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		
		On Error GoTo ErrHandler
		' Trim rejects a password of only spaces; the box is cleared and refocused and the form
		' stays open, but Protect later gets the untrimmed text.
		If Trim(txtPassword.Text) = vbNullString Then
			MsgBox(My.Resources.ResourceManager.GetString("str" & CStr(Section.lngLangIndex + 37)), MsgBoxStyle.Information, My.Resources.ResourceManager.GetString("str" & CStr(Section.lngLangIndex + 40)))
			txtPassword.Text = vbNullString
			txtPassword.Focus()
			Exit Sub
		End If
		
		' optForms is the fallback when neither of the other two options is checked; True is
		' Protect's NoReset argument, so existing form-field contents are not reset.
		If optTrackedChanges.Checked Then
			WordObj.ActiveDocument.Protect(Word.WdProtectionType.wdAllowOnlyRevisions, True, txtPassword.Text)
		ElseIf optComments.Checked Then
			WordObj.ActiveDocument.Protect(Word.WdProtectionType.wdAllowOnlyComments, True, txtPassword.Text)
		Else
			WordObj.ActiveDocument.Protect(Word.WdProtectionType.wdAllowOnlyFormFields, True, txtPassword.Text)
		End If
		
		Section.Cancelled = False
		Me.Close()
		Exit Sub
		
' An error from Protect is shown with the localized title; Cancelled is left unchanged and Close
' is skipped, so the dialog stays open.
ErrHandler: 
		MsgBox(Err.Description, MsgBoxStyle.Information, My.Resources.ResourceManager.GetString("str" & CStr(Section.lngLangIndex + 40)))
		
	End Sub
	
	Private Sub frmProtectDocument_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Me.AutoScaleMode = Windows.Forms.AutoScaleMode.Dpi
		
		Using g As Graphics = Me.CreateGraphics
			' At 144 DPI, scaleFactor is 1.5, so every font becomes 8.25 / 1.5 = 5.5 points.
			If g.DpiX > 96 Then
				Dim scaleFactor As Single = g.DpiX / 96.0F
				Dim newFontSize As Single = 8.25F / scaleFactor
				SetAllFonts(Me, newFontSize)
				Me.StartPosition = FormStartPosition.CenterScreen
			End If
			Me.optTrackedChanges.Height = Me.optTrackedChanges.PreferredSize.Height
			Me.optComments.Height = Me.optComments.PreferredSize.Height
			Me.optForms.Height = Me.optForms.PreferredSize.Height
			' Above 168 DPI (for example 192), the options are restacked with 2-pixel gaps, Frame2
			' ends 4 pixels below optForms and Frame3 starts 2 pixels below Frame2.
			If g.DpiX > 168.0F Then
				Me.optComments.Top = Me.optTrackedChanges.Bottom + 2
				Me.optForms.Top = Me.optComments.Bottom + 2
				Me.Frame2.Height = Me.optForms.Bottom + 4
				Me.Frame3.Top = Me.Frame2.Bottom + 2
			End If
		End Using
		
		LoadResourceStrings()
		
		' One element per document section, indexed 0 to Count - 1; ReDim without Preserve
		' discards any earlier contents.
		ReDim Section.SectionsToProtect(WordObj.ActiveDocument.Sections.Count - 1)
		' Outside the main text story (a header or footnote, say), form-field protection cannot be
		' chosen and tracked changes becomes the default.
		If WordObj.Selection.StoryType <> Word.WdStoryType.wdMainTextStory Then
			Me.optTrackedChanges.Checked = True
			Me.optForms.Enabled = False
		Else
			Me.optForms.Checked = True
		End If
		
	End Sub
	
	
	''' <summary>
	''' Each key is "str" plus Section.lngLangIndex plus a fixed offset, so with lngLangIndex 100
	''' the caption key is "str101".
	''' </summary>
	Private Sub LoadResourceStrings()
		
		'   get the form's caption
		Me.Text = My.Resources.ResourceManager.GetString("str" & CStr(Section.lngLangIndex + 1))
		
		'   load the other string resources into controls
		Label1.Text = My.Resources.ResourceManager.GetString("str" & CStr(Section.lngLangIndex + 39))
		optTrackedChanges.Text = My.Resources.ResourceManager.GetString("str" & CStr(Section.lngLangIndex + 2))
		optComments.Text = My.Resources.ResourceManager.GetString("str" & CStr(Section.lngLangIndex + 3))
		optForms.Text = My.Resources.ResourceManager.GetString("str" & CStr(Section.lngLangIndex + 4))
		Label2.Text = My.Resources.ResourceManager.GetString("str" & CStr(Section.lngLangIndex + 5))
		cmdOK.Text = My.Resources.ResourceManager.GetString("str" & CStr(Section.lngLangIndex + 6))
		cmdCancel.Text = My.Resources.ResourceManager.GetString("str" & CStr(Section.lngLangIndex + 7))
		
	End Sub
	
	'recursively set fonts for control children
	Private Sub SetAllFonts(ByVal parent As Control,
						  ByVal fontSize As Single)
		' The recursion reaches controls inside nested containers too, so every level gets the
		' same size while keeping its own family and style.
		For Each ctl As Control In parent.Controls
			'change its size
			ctl.Font = New Font(ctl.Font.FontFamily, fontSize, ctl.Font.Style)
			'if the control has children, call this routine recursively
			If ctl.HasChildren Then
				SetAllFonts(ctl, fontSize)
			End If
		Next
	End Sub
End Class
End Namespace
