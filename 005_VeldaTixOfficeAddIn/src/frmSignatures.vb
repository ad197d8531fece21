' Lets the user choose one unsigned signature object in the active Word document. On load it scans
' the inline shapes for embedded OLE objects with the eSign ProgID whose IsSigned is 0, and lists
' their alternative text. Selecting an entry selects and activates the matching shape. Sign or
' Cancel sets the shared Cancelled and SignName values before closing.
Imports Microsoft.Office
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word

Public Class frmSignatures
    ''' <summary>
    ''' Shared loop variable for both shape scans; it keeps the last shape visited.
    ''' </summary>
    Dim ish As InlineShape
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Cancelled = True
        SignName = Nothing
        Me.Close()
    End Sub

    Private Sub frmSignatures_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim nextName As String
        Me.AutoScaleMode = AutoScaleMode.Dpi
        Using g As System.Drawing.Graphics = Me.CreateGraphics()
            If g.DpiX > 96 Then
                Dim scalingFactor As Single = g.DpiX / 96
                ' At 144 DPI the factor is 1.5, so fonts become 8.25 / 1.5 = 5.5 points.
                Dim calculatedFontSize As Single = 8.25! / scalingFactor
                SetAllFonts(Me, calculatedFontSize)
            End If
        End Using
        ' Any error during the scan skips to the end, leaving the list partly filled and possibly
        ' with nothing selected.
        On Error GoTo EndScan
        For Each ish In MSWordObject.ActiveDocument.InlineShapes
            If (ish.Type = WdInlineShapeType.wdInlineShapeEmbeddedOLEObject) AndAlso (ish.OLEFormat.ProgID = "eSign.eSignObj.1") AndAlso (ish.OLEFormat.Object.IsSigned = 0) Then
                nextName = ish.AlternativeText
                Me.lstSignatures.Items.Add(nextName)
            End If
        Next
        If Me.lstSignatures.Items.Count > 0 Then
            Me.lstSignatures.SelectedIndex = 0
        End If
EndScan:
    End Sub

    Private Sub cmdSign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSign.Click
        On Error GoTo Done
        ' With no selection nothing happens and the form stays open.
        If Me.lstSignatures.SelectedIndex >= 0 Then
            Cancelled = False
            SignName = Me.lstSignatures.Text
            Me.Close()
        End If
    Done:
    End Sub

    Private Sub lstSignatures_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSignatures.SelectedIndexChanged
        On Error GoTo ErrHandler

        Dim sign_name As String
        For Each ish In MSWordObject.ActiveDocument.InlineShapes
            If (ish.Type = WdInlineShapeType.wdInlineShapeEmbeddedOLEObject) AndAlso (ish.OLEFormat.ProgID = "eSign.eSignObj.1") Then
                sign_name = Me.lstSignatures.Text
                ' Shapes are matched by alternative text, so with duplicate names the first one in
                ' document order is activated.
                If ish.AlternativeText = sign_name Then
                    ish.Select()
                    ish.OLEFormat.DoVerb(WdOLEVerb.wdOLEVerbUIActivate)
                    Exit Sub
                End If
            End If
        Next
        Exit Sub
ErrHandler:
        MsgBox(CStr(Err.Number) & " : : " & Err.Description)
    End Sub
    Private Sub SetAllFonts(ByVal parent As System.Windows.Forms.Control, ByVal fontSize As Single)
        For Each ctrl As System.Windows.Forms.Control In parent.Controls
            ' Set the font for each control
            ctrl.Font = New Font(ctrl.Font.FontFamily, fontSize, ctrl.Font.Style)

            ' If the control has child controls, recursively set their fonts
            If ctrl.HasChildren Then
                ' Recursing reaches controls inside containers such as panels.
                SetAllFonts(ctrl, fontSize)
            End If
        Next
    End Sub

End Class
