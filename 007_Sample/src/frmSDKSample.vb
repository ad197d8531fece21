' Drives the VeldaTix signing control through a fixed flow: signer details and appearance options
' are each sent once, then StartSign signs the text in txtHashData under SHA1 and keeps the result
' in SignData. Later handlers reopen SignData to read the signer back, or check the current text
' against the signature. Clearing resets the control, fields and one-shot buttons. Printing copies
' the form's on-screen pixels into a bitmap through GDI BitBlt and prints it as a single page.
Imports System.Runtime.InteropServices

Public Class frmSDKSample
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set to Nothing by every handler that changes signing inputs or starts a new sign, so it only
    ''' holds data from the latest completed sign.
    ''' </summary>
    Private SignData As String
    Private RetVal As Short

    Private Declare Auto Function BitBlt Lib "gdi32.dll" (ByVal hdcDest As IntPtr, ByVal nXDest As Integer, ByVal nYDest As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hdcSrc As IntPtr, ByVal nXSrc As Integer, ByVal nYSrc As Integer, ByVal dwRop As Integer) As Boolean

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' cmdClearAll restores these same defaults.
        chkName.Checked = True
        chkDate.Checked = True
        chkLogo.Checked = True
    End Sub

    Private Sub cmdSignerDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSignerDetails.Click
        SignData = Nothing
        ' Trimming sends a whitespace-only name as empty. Return 0 disables the button until
        ' cleared; 1 or 2 show the blank-name message; any other value leaves the button enabled
        ' silently.
        RetVal = VeldaTix.SetSignerDetailsEx(Trim(txtSignerName.Text), Trim(txtOrgUnit.Text), Trim(txtOrg.Text), Trim(txtCity.Text), Trim(txtState.Text), Trim(txtCountry.Text), Trim(txteMail.Text), Trim(txtLocation.Text))
        If RetVal = 0 Then
            cmdSignerDetails.Enabled = False
        ElseIf RetVal = 1 Or RetVal = 2 Then
            MsgBox("Signername cannot be blank.", MsgBoxStyle.Information, "VeldaTix")
        End If
    End Sub


    Private Sub cmdSignOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSignOptions.Click
        Dim oleColor As Integer
        ' OLE packs red in the low byte, so Color.Red becomes 255.
        oleColor = ColorTranslator.ToOle(txtColor.BackColor)
        SignData = Nothing
        ' The fifth option is always False, and the control's reply is not checked before the
        ' button is disabled.
        VeldaTix.SetSignAppearanceOptionsEx(Convert.ToUInt32(oleColor), chkName.Checked, chkDate.Checked, chkLogo.Checked, False, chkLabels.Checked)
        cmdSignOptions.Enabled = False
    End Sub

    Private Sub cmdStartSign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStartSign.Click
        SignData = Nothing
        ' Hash type and data must be set before StartSign; other handlers repeat the same pair so
        ' they hash the same text.
        VeldaTix.HashType = eSign._HashType.SHA1_HASH
        VeldaTix.HashData = txtHashData.Text
        VeldaTix.StartSign()
        ' When IsSigned is not 1, SignData stays Nothing from the line above.
        If VeldaTix.IsSigned() = 1 Then
            SignData = VeldaTix.GetSignData()
        End If
    End Sub

    Private Sub cmdGetSignDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGetSignDetails.Click
        VeldaTix.HashType = eSign._HashType.SHA1_HASH
        VeldaTix.HashData = txtHashData.Text
        ' The extra parentheses make SignData an expression, so even a ByRef parameter cannot
        ' change the field.
        VeldaTix.OpenSign((SignData))
        Dim SignerName, OrganizationUnit, Organization, City As String
        Dim State, Country, eMail, Location As String
        ' The locals are filled through the arguments, then overwrite whatever the user typed in
        ' the text boxes.
        VeldaTix.GetSignerDetailsEx(SignerName, OrganizationUnit, Organization, City, _
        State, Country, eMail, Location)
        txtSignerName.Text = SignerName
        txtOrgUnit.Text = OrganizationUnit
        txtOrg.Text = Organization
        txtCity.Text = City
        txtState.Text = State
        txtCountry.Text = Country
        txteMail.Text = eMail
        txtLocation.Text = Location
    End Sub

    Private Sub cmdVerifyDocument_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVerifyDocument.Click

        ' Nothing is shown when the control is unsigned, nor for return values other than 0, 1 or
        ' 2.
        If VeldaTix.IsSigned() = 1 Then
            VeldaTix.HashType = eSign._HashType.SHA1_HASH
            VeldaTix.HashData = txtHashData.Text
            Dim ReturnValue As Long
            ReturnValue = VeldaTix.VerifyDocument()
            Select Case (ReturnValue)
                Case 0
                    MsgBox("Hashed content not changed after signing.", MsgBoxStyle.Information, "VeldaTix")
                Case 1
                    MsgBox("Hashed content changed after signing.", MsgBoxStyle.Critical, "VeldaTix")
                Case 2
                    MsgBox("Hashing was not implemented", MsgBoxStyle.Information, "VeldaTix")
            End Select
        End If
    End Sub

    Private Sub cmdClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearAll.Click
        ' Re-enabling both buttons lets details and options be sent once more; black goes out as
        ' OLE 0 on the next options click.
        VeldaTix.ClearSign()
        cmdSignerDetails.Enabled = True
        cmdSignOptions.Enabled = True
        txtSignerName.Text = Nothing
        txtOrgUnit.Text = Nothing
        txtOrg.Text = Nothing
        txtCity.Text = Nothing
        txtState.Text = Nothing
        txtCountry.Text = Nothing
        txteMail.Text = Nothing
        txtLocation.Text = Nothing
        chkName.Checked = True
        chkDate.Checked = True
        chkLogo.Checked = True
        chkLabels.Checked = False
        txtColor.BackColor = Color.Black
    End Sub


    Private printFont As Font
    Private printWholeForm As Boolean = False

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        ' The capture happens before the print dialog opens, so the dialog is not in the image.
        BuildFormImage()
        PrintDialog1.Document = PrintDoc1
        If PrintDialog1.ShowDialog = DialogResult.OK Then
            PrintDoc1.Print()

        End If
    End Sub


    Private Sub PrintDoc1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDoc1.PrintPage

        Dim g As Graphics = e.Graphics
        ' The bitmap is drawn at the page origin and then disposed, since this is the only page.
        g.DrawImage(memImage, 0, 0)
        memImage.Dispose()
        e.HasMorePages = False
    End Sub


    Private Sub cmdColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdColor.Click

        CDialog.ShowDialog()
        ' The text box colour is the only store of the chosen colour; cmdSignOptions reads it back
        ' from here.
        txtColor.BackColor = CDialog.Color

    End Sub

    Private memImage As Bitmap
    ''' <summary>
    ''' Only prepares the hash type and data, the same setup the sign and verify handlers do.
    ''' </summary>
    Private Sub VeldaTix_DblClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles VeldaTix.DblClick
        VeldaTix.HashType = eSign._HashType.SHA1_HASH
        VeldaTix.HashData = txtHashData.Text
    End Sub


    Private Sub BuildFormImage()
        Dim myGraphics As Graphics = Me.CreateGraphics()

        Dim s As Size = Me.Size
        ' A print that was cancelled leaves the earlier image undrawn and undisposed.
        If memImage IsNot Nothing Then memImage.Dispose()
        ' Creating the bitmap from the screen Graphics matches its resolution; it is sized to the
        ' whole form.
        memImage = New Bitmap(s.Width, s.Height, myGraphics)
        Dim memoryGraphics As Graphics = Graphics.FromImage(memImage)

        ' Each GetHdc locks its Graphics until the matching ReleaseHdc, so both are released
        ' before disposal.
        Dim dc1 As IntPtr = myGraphics.GetHdc
        Dim dc2 As IntPtr = memoryGraphics.GetHdc

        BitBlt(dc2, 0, 0, Me.ClientRectangle.Width, Me.ClientRectangle.Height, dc1, 0, 0, 13369376)
        myGraphics.ReleaseHdc(dc1)
        memoryGraphics.ReleaseHdc(dc2)
        memoryGraphics.Dispose()
        myGraphics.Dispose()
    End Sub

    Private Sub frmSDKSample_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        VeldaTix.Left = txtHashData.Left
        VeldaTix.Width = txtHashData.Width
        ' Fills down to 20 pixels above the client bottom, e.g. height 500 and top 200 give 280.
        VeldaTix.Height = Me.ClientSize.Height - VeldaTix.Top - 20
    End Sub
End Class
