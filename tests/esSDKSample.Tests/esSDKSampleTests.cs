/*
 * xUnit tests that drive a frmSDKSample form through its buttons and then check the results on its
 * capture control, in its private fields, or in the message texts returned by Ui.Run. Each test
 * gets its own form, shown through Ui.Show and disposed in Dispose. Most tests first call
 * SignWithDetails. It fills the eight detail boxes, sends them to the control, sets the hash text,
 * and clicks Start Sign while Ui.Sign answers the signing window. Tests that open windows pass
 * callbacks to Ui.Run, in the order the windows appear.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.Drawing.Printing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using esSDKSample;
using TestSupport;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

public class esSDKSampleTests : IDisposable
{
    /// <summary>
    /// Details and Boxes are paired by index. Both hold eight entries, and the loops below and
    /// CapturedDetails rely on that order and count.
    /// </summary>
    static readonly string[] Details = { "Ann Lee", "Sales", "VeldaTix", "Berlin", "BE", "Germany", "ann@example.org", "Office 4" };
    static readonly string[] Boxes = { "txtSignerName", "txtOrgUnit", "txtOrg", "txtCity", "txtState", "txtCountry", "txteMail", "txtLocation" };

    /// <summary>
    /// xUnit builds a new instance of this class for every test, so this initializer gives each
    /// test a fresh form.
    /// </summary>
    readonly frmSDKSample form = Ui.Show(new frmSDKSample());

    AxeSign3.AxesCapture Capture => form.VeldaTix1;

    public void Dispose() => form.Dispose();

    string[] BoxTexts() => Boxes.Select(b => Ui.Field<TextBox>(form, b).Text).ToArray();

    void SignWithDetails(string hashData = "contract 42")
    {
        // Details[i] goes into Boxes[i], so both arrays must keep the same length.
        for (int i = 0; i < Boxes.Length; i++) Ui.Field<TextBox>(form, Boxes[i]).Text = Details[i];
        form.cmdSignerDetails.PerformClick();
        form.txtHashData.Text = hashData;
        // The callback receives the signing window opened by the click and signs in it before the
        // click returns.
        Ui.Run(form.cmdStartSign.PerformClick, window => Ui.Sign(window));
    }

    string[] CapturedDetails()
    {
        string[] d = new string[8];
        // The eight ref outputs fill the array in the same order as Boxes, so the result compares
        // directly with Details.
        Capture.GetSignerDetailsEx(ref d[0], ref d[1], ref d[2], ref d[3], ref d[4], ref d[5], ref d[6], ref d[7]);
        return d;
    }

    [Fact]
    public void C1_Set_Signer_Details_hands_the_details_to_the_capture_control()
    {
        // Each value is padded with spaces, and the assertion expects the unpadded text, so Set
        // Signer Details must trim what it sends.
        for (int i = 0; i < Boxes.Length; i++) Ui.Field<TextBox>(form, Boxes[i]).Text = " " + Details[i] + " ";

        form.cmdSignerDetails.PerformClick();

        Assert.Equal(Details, CapturedDetails());
    }

    [Fact]
    public void C2_Start_Sign_signs_with_the_chosen_button_style()
    {
        // With index 0 selected, the signing window is expected to show only an OK button.
        form.cmbBut.SelectedIndex = 0;
        string[] buttons = null;

        Ui.Run(form.cmdStartSign.PerformClick, window =>
        {
            buttons = window.Controls.OfType<Button>().Select(b => b.Text).ToArray();
            Ui.Sign(window);
        });

        Assert.Equal(new[] { "OK" }, buttons);
        Assert.Equal(1, Capture.IsSigned);
        // The form's private signData field should hold exactly what the control reports after
        // signing.
        Assert.Equal(Capture.GetSignData(), Ui.Field<string>(form, "signData"));
    }

    [Fact]
    public void C2_Cancel_in_the_signing_window_leaves_the_control_unsigned()
    {
        Ui.Run(form.cmdStartSign.PerformClick, window => Ui.Press(window, "Cancel"));

        Assert.Equal(0, Capture.IsSigned);
        Assert.Null(Ui.Field<string>(form, "signData"));
    }

    [Fact]
    public void C3_Get_Sign_Details_reads_the_details_back()
    {
        SignWithDetails();
        // Emptying the boxes proves that the texts checked below come back from the control.
        foreach (string box in Boxes) Ui.Field<TextBox>(form, box).Text = "";

        form.cmdGetSignDetails.PerformClick();

        Assert.Equal(Details, BoxTexts());
    }

    [Fact]
    public void C4_Verify_Document_gives_not_changed_changed_and_not_implemented()
    {
        SignWithDetails();
        var unchanged = Ui.Run(form.cmdVerifyDocument.PerformClick);
        form.txtHashData.Text = "contract 43";
        var changed = Ui.Run(form.cmdVerifyDocument.PerformClick);
        // Signing again with empty hash text is what makes the third verify report that hashing
        // was not implemented.
        SignWithDetails(hashData: "");
        var none = Ui.Run(form.cmdVerifyDocument.PerformClick);

        Assert.Equal(new[] { "Hashed content not changed after signing." }, unchanged);
        Assert.Equal(new[] { "Hashed content changed after signing." }, changed);
        Assert.Equal(new[] { "Hashing was not implemented." }, none);
    }

    [Fact]
    public void C5_Clear_All_empties_the_control_and_the_form()
    {
        SignWithDetails();
        form.cmbBut.SelectedIndex = 0;

        form.cmdClearAll.PerformClick();

        Assert.Equal(0, Capture.IsSigned);
        Assert.All(BoxTexts(), text => Assert.Equal("", text));
        // Clear All is expected to reset the button style to index 3, replacing the 0 set before
        // it.
        Assert.Equal(3, form.cmbBut.SelectedIndex);
        Assert.True(form.cmdSignerDetails.Enabled);
    }

    [Fact]
    public void C6_Print_prints_the_forms_image_after_the_print_dialog()
    {
        SignWithDetails();
        string file = Path.Combine(Path.GetTempPath(), "C6.ps");
        // Deleting the file first means the assertions read only this run's output.
        File.Delete(file);
        // Mono's print status window hangs when printing to a file; the page goes the same way without it.
        form.PrintDoc1.PrintController = new StandardPrintController();

        Ui.Run(form.cmdPrint.PerformClick, dialog =>
        {
            Ui.Press(dialog, "OK");
            // PrintToFile is switched on after OK is pressed in the print dialog, and the next
            // window, a save-as prompt, receives the target file.
            form.PrintDoc1.PrinterSettings.PrintToFile = true;
        }, saveAs => Ui.SaveAs(saveAs, file));

        // PostScript output begins with the %!PS header.
        Assert.StartsWith("%!PS", File.ReadAllText(file));
        Assert.Contains("image", File.ReadAllText(file));
    }

    [Fact]
    public void C7_Get_Sign_Data_shows_the_signature_as_text()
    {
        SignWithDetails();

        var messages = Ui.Run(form.cmdGetSignData.PerformClick);

        Assert.Equal(new[] { Capture.GetSignData() }, messages);
    }

    [Fact]
    public void C8_Open_Sign_shows_the_earlier_signature_again()
    {
        SignWithDetails();
        string data = Capture.GetSignData();
        form.cmdClearAll.PerformClick();

        form.cmdOpenSign.PerformClick();

        Assert.Equal(1, Capture.IsSigned);
        Assert.Equal(Details, CapturedDetails());
        Assert.Equal(data, Capture.GetSignData());
    }

    [Fact]
    public void C9_Save_Signature_Image_writes_sample_jpg_in_the_working_folder()
    {
        SignWithDetails();
        string path = Directory.GetCurrentDirectory() + "\\sample.jpg";
        File.Delete(path);

        var messages = Ui.Run(form.cmdSaveImage.PerformClick);

        Assert.Equal(new[] { "Saved the signature image as " + path + "." }, messages);
        using (var image = Image.FromFile(path))
        {
            Assert.Equal(ImageFormat.Jpeg, image.RawFormat);
            // The saved JPEG must measure 170 by 110 pixels.
            Assert.Equal(new Size(170, 110), image.Size);
        }
    }
}
