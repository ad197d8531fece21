Option Strict Off
Option Explicit On
Namespace esWord
''' <summary>
''' Dialog that reports its result through Section: StrSections, Cancelled, NewPassword, chkDocSel
''' and frmSectionsShown.
''' </summary>
Friend Class frmSections
	Inherits System.Windows.Forms.Form
	
	'Variable declerations.
	Private WordObj As Microsoft.Office.Interop.Word.Application
	
	Private Sub chkFreezeDoc_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles chkFreezeDoc.CheckStateChanged
		
		'If the check value is checked then enable text field
		If chkFreezeDoc.CheckState = System.Windows.Forms.CheckState.Checked And Section.DocProtectionType = Microsoft.Office.Interop.Word.WdProtectionType.wdNoProtection Then
			txtPassword.Enabled = True
			' These are system colours, so the box follows the theme: window
			' background when enabled, control face when disabled.
			txtPassword.BackColor = System.Drawing.SystemColors.Window
		Else
			txtPassword.Enabled = False
			txtPassword.BackColor = System.Drawing.SystemColors.Control
		End If
		
	End Sub
	
	'Procedure where the secured information is handles
	Private Sub chkWholeDoc_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles chkWholeDoc.CheckStateChanged
		
		Dim i As Short
		If chkWholeDoc.CheckState = System.Windows.Forms.CheckState.Checked Then
			lstSections.ClearSelected()
			For i = 0 To lstSections.Items.Count - 1
				' The selection is cleared before any tick, because lstSections_ItemCheck sets
				' Whole Document from the selection.
				lstSections.SetSelected(i, False)
				lstSections.SetItemChecked(i, False)
			Next i
		End If
		
	End Sub
	
	'Display help
	Private Sub cmdHelp_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdHelp.Click
		
		Dim l_strMessage As String 'Message to be displayed.
		
		l_strMessage = "1. Authenticate Sections" & vbCrLf & "2. Freeze (Recommended)" & vbCrLf & vbCrLf & "1. Authenticate Sections " & _
		": All the existing sections are listed in the box, Select the sections to authenticate. If no sections exist, the option 'Whole Document' would be automatically selected." & vbCrLf & vbCrLf & "2. Freeze " & _
		": Check this option to restrict any modifications to the whole document. " & vbCrLf & "Select 'Freeze Whole Document'  option to restrict any modifications to the whole document"
		
		MsgBox((l_strMessage), MsgBoxStyle.Information, ("VeldaTix"))
		
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdOK.Click
		
		Dim l_intCount As Object
		Dim l_strSectionNumbers As Object
		
		'If password is empty, ask the user to enter
		If txtPassword.Enabled And Trim(txtPassword.Text) = vbNullString Then
			' Resource keys are offset from the language index, so index 100 gives "str137" here
			' and "str140" for the title. A password of only spaces counts as empty.
			MsgBox((My.Resources.ResourceManager.GetString("str" & CStr(Section.lngLangIndex + 37))), MsgBoxStyle.Information, (My.Resources.ResourceManager.GetString("str" & CStr(Section.lngLangIndex + 40))))
			txtPassword.Text = vbNullString
			txtPassword.Focus()
		Else
			'If section number is empty, get array of selected section numbers
			If chkWholeDoc.CheckState = System.Windows.Forms.CheckState.Unchecked Then
				For l_intCount = 1 To WordObj.ActiveDocument.Sections.Count
					' The list index is the section number minus one, so checked items 0 and 2
					' give "1,3". The first match gets no comma because the starting Nothing
					' compares equal to an empty string.
					If lstSections.GetItemChecked(l_intCount - 1) Then l_strSectionNumbers = l_strSectionNumbers & IIf((l_strSectionNumbers = vbNullString), vbNullString, ",") & l_intCount
				Next 
			End If
			Section.StrSections = l_strSectionNumbers
			If Section.StrSections = vbNullString And Not chkWholeDoc.CheckState = System.Windows.Forms.CheckState.Checked Then
				
				'If section number is empty & 'whole doc' is not selected ask the user to select
				MsgBox((My.Resources.ResourceManager.GetString("str" & CStr(Section.lngLangIndex + 38))), MsgBoxStyle.Information, (My.Resources.ResourceManager.GetString("str" & CStr(Section.lngLangIndex + 40))))
			Else
				
				' Results are set before Close so the caller can read them once the dialog
				' returns.
				Section.Cancelled = False
				Section.frmSectionsShown = True
				
				'If document is being protected and password is not empty
				If chkFreezeDoc.CheckState = System.Windows.Forms.CheckState.Checked Then
					' An already protected document keeps its existing password; only an
					' unprotected one takes the typed password.
					If Section.DocProtectionType = Microsoft.Office.Interop.Word.WdProtectionType.wdNoProtection Then Section.NewPassword = txtPassword.Text
				End If
				Section.chkDocSel = chkFreezeDoc.CheckState
				'Unload the form.
				Me.Close()
				
			End If
		End If
		
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdCancel.Click
		
		'Set cancelled to true
		Section.Cancelled = True
		Me.Close()
		
	End Sub
	
	Private Sub frmSections_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		Dim KeyCode As Short = eventArgs.KeyCode
		
		' HELP
		If KeyCode = System.Windows.Forms.Keys.F1 Then
			Call cmdHelp_Click(cmdHelp, New System.EventArgs())
		End If
		
	End Sub
	
	Private Sub frmSections_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        Dim i As Short

        Me.AutoScaleMode = Windows.Forms.AutoScaleMode.Dpi

        ' Set only the Form's font the same as Outlook or Word
        Using grfx As Graphics = Me.CreateGraphics
            Dim currentDpi As Single = grfx.DpiX
            If currentDpi > 96 Then
                Dim currentZoom As Single = grfx.DpiX / 96
                ' At 144 DPI the zoom is 1.5, so controls get 8 / 1.5 ≈ 5.33 pt. At 96 DPI or less
                ' the designer fonts stay.
                Dim dbFontSize As Single = 8 / currentZoom
                SetAllFonts(Me, dbFontSize)
            End If
        End Using


		' Load the strings into the form based on which language was chosen
		Call LoadResourceStrings()
		
		'Set cursor to default.
		Cursor.Current = System.Windows.Forms.Cursors.Default
		
		'Intialise public variable
		Section.StrSections = vbNullString
		
		'Set the word object to the document to be authenticated.
		WordObj = GetObject(, "Word.Application")
		
		'Get the no of sections in the document
		If WordObj.ActiveDocument.Sections.Count > 1 Then
			For i = 1 To WordObj.ActiveDocument.Sections.Count
				lstSections.Items.Add(CStr(i))
			Next 
		End If
		
		'If no of sections greater than zero then enable sections frame
		fraAuthenticate.Enabled = lstSections.Items.Count > 0
		
		'Set value to false
		chkFreezeDoc.CheckState = System.Windows.Forms.CheckState.Unchecked
		Section.Cancelled = False
		
		'If the selection is not in the main text then disable some fields
		If Not WordObj.Selection.StoryType() = Microsoft.Office.Interop.Word.WdStoryType.wdMainTextStory Then
			chkFreezeDoc.Enabled = False
			txtPassword.Enabled = False
		End If
		
		'If document already protected then do not allow to secure document
		If Not Section.DocProtectionType = Microsoft.Office.Interop.Word.WdProtectionType.wdNoProtection Then
			' This fires chkFreezeDoc_CheckStateChanged, which keeps the password disabled because
			' the document is already protected.
			chkFreezeDoc.CheckState = System.Windows.Forms.CheckState.Checked
			chkFreezeDoc.Enabled = False
		End If
		
	End Sub
	
	'Procedure to handle appropriate messages.
	Private Sub lstSections_ItemCheck(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.ItemCheckEventArgs) Handles lstSections.ItemCheck
		
		Dim i As Short
		Dim booSecSelected As Boolean
		
		'If a section is selected then enable field.
		For i = 0 To lstSections.Items.Count - 1
			If lstSections.GetSelected(i) Then
				booSecSelected = True
				Exit For
			End If
		Next 
		' Not False is True, CInt(True) is -1 and Abs gives 1 (Checked); with any item selected
		' the result is 0 (Unchecked). It reads the selection, not the checks, because ItemCheck
		' fires before the new check state is applied.
		chkWholeDoc.CheckState = Math.Abs(CInt(Not booSecSelected))
		
	End Sub
	
	Private Sub lstSections_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstSections.MouseDown
		'Get the currently selected item in the ListBox.
		Dim curItem As Integer = lstSections.SelectedIndex

		' Enusre that something is selected
		If curItem >= 0 Then
			' Select the item that was clicked.
			lstSections.SetSelected(curItem, True)
		End If
	End Sub
	
	
	'Procedure to Load the strings in the form fetched from the resource based on which locale was chosen at logon
	Private Sub LoadResourceStrings()
		
		' Each language block uses offsets 6 to 15 here and 37, 38 and 40 in cmdOK_Click, so every
		' block must keep the same offsets.
		Me.Text = My.Resources.ResourceManager.GetString("str" & CStr(Section.lngLangIndex + 8))
		fraAuthenticate.Text = My.Resources.ResourceManager.GetString("str" & CStr(Section.lngLangIndex + 9))
		Label1.Text = My.Resources.ResourceManager.GetString("str" & CStr(Section.lngLangIndex + 10))
		Label2.Text = My.Resources.ResourceManager.GetString("str" & CStr(Section.lngLangIndex + 11))
		chkWholeDoc.Text = My.Resources.ResourceManager.GetString("str" & CStr(Section.lngLangIndex + 12))
		chkFreezeDoc.Text = My.Resources.ResourceManager.GetString("str" & CStr(Section.lngLangIndex + 13))
		lblPassword.Text = My.Resources.ResourceManager.GetString("str" & CStr(Section.lngLangIndex + 14))
		Label3.Text = My.Resources.ResourceManager.GetString("str" & CStr(Section.lngLangIndex + 15))
		cmdOK.Text = My.Resources.ResourceManager.GetString("str" & CStr(Section.lngLangIndex + 6))
		cmdCancel.Text = My.Resources.ResourceManager.GetString("str" & CStr(Section.lngLangIndex + 7))
		
	End Sub

    Private Sub SetAllFonts(ByVal parent As System.Windows.Forms.Control, ByVal fontSize As Single)
        For Each ctl As System.Windows.Forms.Control In parent.Controls
            ' Only fonts of descendant controls are replaced, keeping their family and style; the
            ' form's own font is left unchanged.
            ctl.Font = New System.Drawing.Font(ctl.Font.FontFamily, fontSize, ctl.Font.Style)
            If ctl.HasChildren Then
                SetAllFonts(ctl, fontSize)
            End If
        Next
    End Sub
End Class
End Namespace
