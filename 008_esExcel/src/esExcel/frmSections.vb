' Lets the user choose sheets of the active workbook in a running Excel instance, or the whole
' workbook. Load attaches to Excel, fills the checked list with sheet names in workbook order, and
' applies localized captions. OK writes the 1-based positions of the checked sheets to StrSheets
' as a comma-separated list and sets ShowESign. Cancel sets Cancelled instead. Ticking Whole
' Workbook clears the list, and changing a list item unticks Whole Workbook, so the two choices
' stay exclusive.
Option Strict Off
Option Explicit On
Namespace esExcel
Friend Class frmSections
    Inherits System.Windows.Forms.Form
    Public ShowESign As Boolean

    ''' <summary>
    ''' Late-bound Excel application; it works only because Option Strict is Off.
    ''' </summary>
    Dim instexcel As Object

    Private Sub chkWholeDoc_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkWholeDoc.CheckStateChanged


        Dim intIndex As Short

        If chkWholeDoc.CheckState = System.Windows.Forms.CheckState.Checked Then
            lstSections.ClearSelected()

            ' Clearing both selection and check state keeps the list consistent with the
            ' whole-workbook choice.
            For intIndex = 0 To lstSections.Items.Count - 1
                lstSections.SetSelected(intIndex, False)
                lstSections.SetItemChecked(intIndex, False)
            Next
        End If

    End Sub
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click


        Cancelled = True
        Me.Close()

    End Sub
    Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click


        Dim strMessage As String
        strMessage = "Authenticate sheets : All the existing sheets are listed in the box, Select the sheets or the option Whole Workbook to authenticate."

        MsgBox(strMessage, MsgBoxStyle.Information)

    End Sub
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click


        Dim count, sSheets

        If chkWholeDoc.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            ' Relies on Load having added one list item per sheet in the same order, so sheet N
            ' maps to list index N-1.
            For count = 1 To instexcel.ActiveWorkbook.Sheets.Count
                If lstSections.GetItemChecked(count - 1) Then
                    ' IIf omits the comma before the first entry: with sheets 1 and 3 checked the
                    ' result is "1,3".
                    sSheets = sSheets & IIf(sSheets = vbNullString, vbNullString, ",") & count
                End If
            Next
        End If

        StrSheets = sSheets
        ' An empty StrSheets is accepted only when Whole Workbook is ticked; otherwise a message
        ' is shown and the dialog stays open.
        If StrSheets = vbNullString And Not chkWholeDoc.CheckState = System.Windows.Forms.CheckState.Checked Then

            MsgBox(My.Resources.ResourceManager.GetString("str" & CStr(lngLangIndex + 11)), MsgBoxStyle.Information, My.Resources.ResourceManager.GetString("str" & CStr(lngLangIndex + 12)))
        Else
            frmSheetsShown = True
            Me.Close()

            ' Only this path sets ShowESign True; it stays False after Cancel or a failed check.
            ShowESign = True

        End If

    End Sub
    Private Sub frmSections_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        If KeyCode = System.Windows.Forms.Keys.F1 Then
            cmdHelp_Click(cmdHelp, New System.EventArgs())
        End If
    End Sub
    Private Sub frmSections_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim count As Short

        'Set the caption control of form according to the language selected
        LoadResourceStrings()

        Cancelled = False

        System.Windows.Forms.Cursor.Current = Cursors.Default


        ShowESign = False
        ' Resets the output so a reused form cannot return an earlier choice.
        StrSheets = Nothing
        ' GetObject with no path attaches to an already running Excel and raises an error if none
        ' is running.
        instexcel = GetObject(, "excel.application")

        'For loop to load the sheets into the list control
        If instexcel.ActiveWorkbook.Sheets.Count > 0 Then
            For count = 1 To instexcel.ActiveWorkbook.Sheets.Count
                lstSections.Items.Insert(count - 1, instexcel.ActiveWorkbook.Sheets(count).Name)
            Next
        End If

        ' With no sheets, the whole selection frame is disabled.
        fraAuthenticate.Enabled = lstSections.Items.Count > 0
    End Sub
    Private Sub lstSections_ItemCheck(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ItemCheckEventArgs) Handles lstSections.ItemCheck

        Dim intIndex As Short

        Dim booChecked As Boolean

        For intIndex = 0 To lstSections.Items.Count - 1

            ' Tests selection, not check state, because the item's new check value is not yet
            ' applied while ItemCheck runs.
            If lstSections.GetSelected(intIndex) Then
                booChecked = True
                Exit For
            End If
        Next

        ' Not True gives 0 (Unchecked); Not False gives -1, and Abs turns it into 1 (Checked).
        chkWholeDoc.CheckState = System.Math.Abs(CInt(Not booChecked))

    End Sub
    Private Sub LoadResourceStrings()

        ' Each key is "str" plus lngLangIndex plus an offset, so with lngLangIndex = 100 the
        ' caption reads "str101".
        Text = My.Resources.ResourceManager.GetString("str" & CStr(lngLangIndex + 1)) 'Authenticate" '
        fraAuthenticate.Text = My.Resources.ResourceManager.GetString("str" & CStr(lngLangIndex + 2)) 'Authenticate sheets" '
        chkWholeDoc.Text = My.Resources.ResourceManager.GetString("str" & CStr(lngLangIndex + 3)) 'Whole Workbook" '
        Label1.Text = My.Resources.ResourceManager.GetString("str" & CStr(lngLangIndex + 4)) 'Select the sheets to authenticate." '
        Label2.Text = My.Resources.ResourceManager.GetString("str" & CStr(lngLangIndex + 5)) 'Note : You may select multiple sheets or Select 'Whole Workbook' to Authenticate" '
        cmdOK.Text = My.Resources.ResourceManager.GetString("str" & CStr(lngLangIndex + 6)) 'OK" '
        cmdCancel.Text = My.Resources.ResourceManager.GetString("str" & CStr(lngLangIndex + 7)) 'Cancel" '
    End Sub
    Private Sub lstSections_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstSections.MouseDown
        Dim index As Integer = lstSections.SelectedIndex
        ' SelectedIndex is -1 when nothing is selected, so nothing is selected then.
        If Not index < 0 Then
            lstSections.SetSelected(index, True)
        End If
    End Sub
End Class
End Namespace
