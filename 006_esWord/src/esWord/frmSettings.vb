' Shows a settings dialog that reads the stored authentication and validation options into check
' boxes and writes them back as "True"/"False" text entries when OK is pressed. On load it shrinks
' fonts on high-DPI screens, fills captions from resource strings keyed off Section.lngLangIndex,
' reads each entry through Section.ReadConfigurationEntry, and then lays the controls out from
' their measured text. The chkDisable handler links the master check box to the default-options
' frame. cmdOK_Click saves through Section.WriteConfigurationEntry and Cancel closes without
' writing.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Namespace esWord
Friend Class frmSettings
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' A checked chkDisable means authentication is off, which is when the default options apply,
    ''' so only then are the frame and chkFreezeDoc enabled. Both branches clear chkFreezeDoc, so
    ''' every toggle loses a previous freeze choice.
    ''' </summary>
    Private Sub chkDisable_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDisable.CheckStateChanged
        If chkDisable.CheckState = System.Windows.Forms.CheckState.Checked Then
            Me.fraDefaultOptions.Enabled = True
            Me.chkFreezeDoc.Enabled = True
            Me.chkFreezeDoc.CheckState = System.Windows.Forms.CheckState.Unchecked
        Else
            Me.fraDefaultOptions.Enabled = False
            Me.chkFreezeDoc.Enabled = False
            Me.chkFreezeDoc.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
    End Sub
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The inverted check box is saved as the opposite value, so checked becomes "Authentication
    ''' Enabled" = "False". Each validation box is always written, so an entry left over from an
    ''' earlier save is overwritten rather than kept.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim KeyName As String
        Dim KeyValue As String
        If chkDisable.CheckState = System.Windows.Forms.CheckState.Checked Then
            KeyName = "Authentication Enabled"
            KeyValue = "False"
            Section.WriteConfigurationEntry(KeyName, KeyValue)
            ' "HashWholeDocument" is written as "True" whenever authentication is disabled,
            ' whatever the state of chkWholeDoc.
            KeyName = "HashWholeDocument"
            KeyValue = "True"
            Section.WriteConfigurationEntry(KeyName, KeyValue)
            ' The freeze setting is written only in the disabled branch, so when authentication is
            ' enabled the stored "Freeze Document" value stays as it was.
            If chkFreezeDoc.CheckState = System.Windows.Forms.CheckState.Checked Then
                KeyName = "Freeze Document"
                KeyValue = "True"
                Section.WriteConfigurationEntry(KeyName, KeyValue)
            Else
                KeyName = "Freeze Document"
                KeyValue = "False"
                Section.WriteConfigurationEntry(KeyName, KeyValue)
            End If
        Else
            KeyName = "Authentication Enabled"
            KeyValue = "True"
            Section.WriteConfigurationEntry(KeyName, KeyValue)
        End If

        If chkSave.CheckState = System.Windows.Forms.CheckState.Checked Then
            KeyName = "ValidateOnSave"
            KeyValue = "True"
            Section.WriteConfigurationEntry(KeyName, KeyValue)
        Else
            KeyName = "ValidateOnSave"
            KeyValue = "False"
            Section.WriteConfigurationEntry(KeyName, KeyValue)
        End If

        If chkPrint.CheckState = System.Windows.Forms.CheckState.Checked Then
            KeyName = "ValidateOnPrint"
            KeyValue = "True"
            Section.WriteConfigurationEntry(KeyName, KeyValue)
        Else
            KeyName = "ValidateOnPrint"
            KeyValue = "False"
            Section.WriteConfigurationEntry(KeyName, KeyValue)
        End If

        If chkClose.CheckState = System.Windows.Forms.CheckState.Checked Then
            KeyName = "ValidateOnClose"
            KeyValue = "True"
            Section.WriteConfigurationEntry(KeyName, KeyValue)
        Else
            KeyName = "ValidateOnClose"
            KeyValue = "False"
            Section.WriteConfigurationEntry(KeyName, KeyValue)
        End If

        Me.Close()

    End Sub


    Private Sub frmSettings_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim retText As String

        Using gr As System.Drawing.Graphics = Me.CreateGraphics()
            Dim currentDpi As Single = gr.DpiX
            ' Fonts shrink in proportion to the DPI scale. At 144 DPI the factor is 1.5 and the
            ' size becomes 8 / 1.5 ≈ 5.33 points. At 96 DPI or below the designer fonts are kept.
            If currentDpi > 96 Then
                Dim factor As Single = gr.DpiX / 96
                Dim newFontSize As Single = 8 / factor
                SetAllFonts(Me, newFontSize)
            End If

            ' Captions must be loaded before the layout code further down, because the heights are
            ' measured from this text.
            LoadResourceStrings()

            retText = Section.ReadConfigurationEntry("Authentication Enabled")

            ' Only the exact text "False" checks chkDisable, and any other stored value leaves
            ' authentication treated as enabled.
            If retText = "False" Then
                ' If this changes the check state, the CheckStateChanged handler runs and clears
                ' chkFreezeDoc. The freeze entry is therefore read afterwards, so the stored value
                ' is not overwritten.
                Me.chkDisable.CheckState = System.Windows.Forms.CheckState.Checked
                ' Get default options settings
                retText = Section.ReadConfigurationEntry("Freeze Document")

                If retText = "True" Then
                    Me.chkFreezeDoc.CheckState = System.Windows.Forms.CheckState.Checked
                Else
                    Me.chkFreezeDoc.CheckState = System.Windows.Forms.CheckState.Unchecked
                End If
            Else
                Me.chkDisable.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            ' Get onSave - onPrint - onClose settings
            retText = Section.ReadConfigurationEntry("ValidateOnSave")
            ' Each validation box is checked only for the exact text "True", and anything else
            ' unchecks it.
            If retText = "True" Then
                Me.chkSave.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                Me.chkSave.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            retText = Section.ReadConfigurationEntry("ValidateOnPrint")
            If retText = "True" Then
                Me.chkPrint.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                Me.chkPrint.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            retText = Section.ReadConfigurationEntry("ValidateOnClose")
            If retText = "True" Then
                Me.chkClose.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                Me.chkClose.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            With Me
                .chkDisable.Top = .Frame3.Top + 10S
                .chkDisable.Height = .chkDisable.PreferredSize.Height
                .fraDefaultOptions.Top = .chkDisable.Bottom + 12S


                .chkSave.Height = .chkSave.PreferredSize.Height
                .chkPrint.Height = .chkPrint.PreferredSize.Height

                ' The difference between Height and ClientSize.Height is the border and title bar.
                ' Adding it back makes the client area end 10 pixels below the OK button.
                .Height = .cmdOK.Bottom + 10S + (.Height - .ClientSize.Height)  'Set height of the Form

                Dim sz As System.Drawing.Size
                ' The text is measured with word wrap at the control width less 20 pixels, which
                ' leaves room for the check glyph. The result sets the height that the wrapped
                ' caption needs, and chkFreezeDoc is then placed below it.
                sz = System.Windows.Forms.TextRenderer.MeasureText(.chkWholeDoc.Text, .chkWholeDoc.Font, New System.Drawing.Size(.chkWholeDoc.Width - 20S, 0S), System.Windows.Forms.TextFormatFlags.WordBreak)
                .chkWholeDoc.Height = sz.Height + 20S
                .chkFreezeDoc.Top = .chkWholeDoc.Bottom + 5S
                Dim sz1 As System.Drawing.Size
                sz1 = System.Windows.Forms.TextRenderer.MeasureText(.chkFreezeDoc.Text, .chkFreezeDoc.Font, New System.Drawing.Size(.chkFreezeDoc.Width - 20S, 0S), System.Windows.Forms.TextFormatFlags.WordBreak)
                .chkFreezeDoc.Height = sz1.Height + 4S
            End With
        End Using
    End Sub

    Private Sub LoadResourceStrings()
        ' Resource keys are built as "str" plus the language index plus a fixed offset. For
        ' example, an index of 100 gives "str116" for the form caption. A missing key makes
        ' ResourceManager.GetString return Nothing, so that control gets no caption.
        Me.Text = My.Resources.ResourceManager.GetString("str" & CStr(Section.lngLangIndex + 16))
        Me.Frame3.Text = My.Resources.ResourceManager.GetString("str" & CStr(Section.lngLangIndex + 17))
        Me.chkDisable.Text = My.Resources.ResourceManager.GetString("str" & CStr(Section.lngLangIndex + 18))
        Me.fraDefaultOptions.Text = My.Resources.ResourceManager.GetString("str" & CStr(Section.lngLangIndex + 19))
        Me.chkWholeDoc.Text = My.Resources.ResourceManager.GetString("str" & CStr(Section.lngLangIndex + 20))
        Me.chkFreezeDoc.Text = My.Resources.ResourceManager.GetString("str" & CStr(Section.lngLangIndex + 21))
        Me.Frame1.Text = My.Resources.ResourceManager.GetString("str" & CStr(Section.lngLangIndex + 22))
        Me.chkSave.Text = My.Resources.ResourceManager.GetString("str" & CStr(Section.lngLangIndex + 23))
        Me.chkPrint.Text = My.Resources.ResourceManager.GetString("str" & CStr(Section.lngLangIndex + 24))
        Me.chkClose.Text = My.Resources.ResourceManager.GetString("str" & CStr(Section.lngLangIndex + 25))
        Me.cmdOK.Text = My.Resources.ResourceManager.GetString("str" & CStr(Section.lngLangIndex + 6))
        Me.cmdCancel.Text = My.Resources.ResourceManager.GetString("str" & CStr(Section.lngLangIndex + 7))
    End Sub

    ''' <summary>
    ''' Walks the control tree depth-first and rebuilds each font with the same family and style at
    ''' the new size, so controls inside frames are resized too. The parent's own font is left
    ''' unchanged.
    ''' </summary>
    Private Sub SetAllFonts(ByVal parent As System.Windows.Forms.Control, ByVal fontSize As Single)
        For Each ctl As System.Windows.Forms.Control In parent.Controls
            ctl.Font = New Font(ctl.Font.FontFamily, fontSize, ctl.Font.Style)
            If ctl.HasChildren Then
                SetAllFonts(ctl, fontSize)
            End If
        Next
    End Sub
End Class
End Namespace
