Imports Sample

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class SampleTests
    Implements IDisposable

    ''' <summary>
    ''' The order matches Boxes index for index: Details(0) goes to txtSignerName and Details(7) to
    ''' txtLocation. G4 compares the two arrays whole.
    ''' </summary>
    Private Shared ReadOnly Details() As String = {"Ann Lee", "Sales", "VeldaTix", "Berlin", "BE", "Germany", "ann@example.org", "Office 4"}

    ''' <summary>
    ''' Ui.Show runs the form's Load before any case code. Each case has its own instance, so each
    ''' gets a fresh form, which Dispose releases.
    ''' </summary>
    Private ReadOnly form As frmSDKSample = Ui.Show(New frmSDKSample())

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
    End Sub

    Private ReadOnly Property Boxes As TextBox()
        Get
            ' The array is rebuilt on every read, always in the same order as Details.
            Return {form.txtSignerName, form.txtOrgUnit, form.txtOrg, form.txtCity, form.txtState, form.txtCountry, form.txteMail, form.txtLocation}
        End Get
    End Property

    ''' <summary>
    ''' The signer details are set before Start Sign is clicked. The modal signing window that Start
    ''' Sign opens is answered by Ui.Sign, which draws a stroke and presses OK. The default hash
    ''' data is "contract 42".
    ''' </summary>
    Private Sub SignWithDetails(Optional ByVal hashData As String = "contract 42")
        For i As Integer = 0 To Details.Length - 1
            Boxes(i).Text = Details(i)
        Next
        form.cmdSignerDetails.PerformClick()
        form.txtHashData.Text = hashData
        Ui.Run(AddressOf form.cmdStartSign.PerformClick, AddressOf Ui.Sign)
    End Sub

    <Fact>
    Public Sub G1_Set_Signer_Details_refuses_a_blank_name_and_disables_itself_once_set()
        ' No answers are passed, so any window other than a message box would make Ui.Run's timer
        ' throw.
        Dim blank = Ui.Run(AddressOf form.cmdSignerDetails.PerformClick)
        Assert.Equal({"Signername cannot be blank."}, blank)
        Assert.True(form.cmdSignerDetails.Enabled)

        form.txtSignerName.Text = "Ann Lee"
        Dim named = Ui.Run(AddressOf form.cmdSignerDetails.PerformClick)

        Assert.Empty(named)
        Assert.False(form.cmdSignerDetails.Enabled)
    End Sub

    <Fact>
    Public Sub G2_Set_Sign_Options_draws_the_signature_in_the_pen_colour()
        ' The pen colour is set before Set Sign Options is clicked, and the button is expected to
        ' be disabled afterwards.
        form.txtColor.BackColor = Color.Red
        form.cmdSignOptions.PerformClick()

        SignWithDetails()

        Assert.False(form.cmdSignOptions.Enabled)
        Using image As New Bitmap(form.VeldaTix.Width, form.VeldaTix.Height)
            form.VeldaTix.DrawToBitmap(image, New Rectangle(Point.Empty, image.Size))
            ' A pixel counts as red only when R is above 200 and G and B are below 80. Pure red
            ' (255, 0, 0) passes, while black or grey drawing does not.
            Dim red = From x In Enumerable.Range(0, image.Width) From y In Enumerable.Range(0, image.Height)
                      Let c = image.GetPixel(x, y) Where c.R > 200 AndAlso c.G < 80 AndAlso c.B < 80
            Assert.NotEmpty(red)
        End Using
    End Sub

    <Fact>
    Public Sub G3_Start_Sign_signs_the_SHA1_of_the_hash_data()
        SignWithDetails()

        Assert.Equal(1, form.VeldaTix.IsSigned)
        Assert.Equal(eSign._HashType.SHA1_HASH, form.VeldaTix.HashType)
        ' Ui.Field walks the base types, so the form's non-public SignData field is found wherever
        ' it is declared.
        Assert.Equal(form.VeldaTix.GetSignData(), Ui.Field(Of String)(form, "SignData"))
    End Sub

    <Fact>
    Public Sub G4_Get_Sign_Details_reopens_the_signature_and_reads_the_details_back()
        SignWithDetails()
        ' Clear All empties the boxes and unsigns the control, as G6 checks. Matching Details
        ' afterwards therefore shows that Get Sign Details read the details back from the control.
        form.cmdClearAll.PerformClick()

        form.cmdGetSignDetails.PerformClick()

        Assert.Equal(1, form.VeldaTix.IsSigned)
        Assert.Equal(Details, Boxes.Select(Function(b) b.Text).ToArray())
    End Sub

    <Fact>
    Public Sub G5_Verify_Document_gives_not_changed_changed_and_not_implemented()
        SignWithDetails()
        Dim unchanged = Ui.Run(AddressOf form.cmdVerifyDocument.PerformClick)
        ' Changing only the last character of the hash data after signing is enough to give the
        ' changed message.
        form.txtHashData.Text = "contract 43"
        Dim changed = Ui.Run(AddressOf form.cmdVerifyDocument.PerformClick)
        form.cmdClearAll.PerformClick()
        ' After Clear All, signing with empty hash data leads Verify Document to report that
        ' hashing was not implemented.
        SignWithDetails(hashData:="")
        Dim none = Ui.Run(AddressOf form.cmdVerifyDocument.PerformClick)

        Assert.Equal({"Hashed content not changed after signing."}, unchanged)
        Assert.Equal({"Hashed content changed after signing."}, changed)
        Assert.Equal({"Hashing was not implemented"}, none)
    End Sub

    <Fact>
    Public Sub G6_Clear_All_empties_the_control_and_restores_the_defaults()
        form.chkLabels.Checked = True
        form.txtColor.BackColor = Color.Red
        SignWithDetails()

        form.cmdClearAll.PerformClick()

        Assert.Equal(0, form.VeldaTix.IsSigned)
        Assert.All(Boxes, Sub(b) Assert.Equal("", b.Text))
        Assert.True(form.cmdSignerDetails.Enabled)
        Assert.False(form.chkLabels.Checked)
        Assert.Equal(Color.Black, form.txtColor.BackColor)
    End Sub

    <Fact>
    Public Sub G7_Print_prints_the_forms_image_after_the_print_dialog()
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "G7.ps")
        IO.File.Delete(file)
        ' Mono's print status window hangs when printing to a file; the page goes the same way without it.
        form.PrintDoc1.PrintController = New Printing.StandardPrintController()

        ' Answers are handed out in the order the windows appear. The print dialog comes first,
        ' then the Save As window, which receives the target file.
        Ui.Run(AddressOf form.cmdPrint.PerformClick,
               Sub(dialog)
                   Ui.Press(dialog, "OK")
                   ' This is set within the same answer that pressed OK, before control returns to
                   ' the code that showed the dialog, so the page goes to a file.
                   form.PrintDoc1.PrinterSettings.PrintToFile = True
               End Sub,
               Sub(saveAs) Ui.SaveAs(saveAs, file))

        ' A PostScript file begins with "%!PS". The check for "image" shows that the form was
        ' printed as a picture.
        Assert.StartsWith("%!PS", IO.File.ReadAllText(file))
        Assert.Contains("image", IO.File.ReadAllText(file))
    End Sub

    <Fact>
    Public Sub G8_The_colour_dialog_sets_the_pen_colour()
        ' The dialog starts on blue, so pressing OK without a change returns blue.
        form.CDialog.Color = Color.Blue

        Ui.Run(AddressOf form.cmdColor.PerformClick, Sub(dialog) Ui.Press(dialog, "OK"))

        ' The colours are compared by ToArgb, because Color equality also weighs whether a colour
        ' is named and Color.Blue is named.
        Assert.Equal(Color.Blue.ToArgb(), form.txtColor.BackColor.ToArgb())
    End Sub

    <Fact>
    Public Sub G9_A_double_click_on_the_control_sets_the_hash_data()
        form.txtHashData.Text = "invoice 7"

        ' OnDoubleClick is protected on Control. Invoking it raises DoubleClick with no mouse
        ' messages involved.
        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(form.VeldaTix, {EventArgs.Empty})

        Assert.Equal("invoice 7", form.VeldaTix.HashData)
        Assert.Equal(eSign._HashType.SHA1_HASH, form.VeldaTix.HashType)
    End Sub
End Class
