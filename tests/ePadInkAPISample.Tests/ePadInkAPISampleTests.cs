/*
 * xUnit tests for the ePad ink sample form, which they drive through its private fields. Start
 * builds screen 1 from the form's settings, and a press on screen 1 builds screen 2. A press on
 * screen 2 opens the modal signing window, which Ui.Run answers with ink. The tests then check the
 * Paper.bmp preview, the window's caption, background bitmap, signer label and buttons, the Verify
 * Document and Get Sign Data messages, and cleanup when the form closes. They all share Paper.bmp
 * and the open-forms list, so they run one at a time.
 */
using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using AxEPADINKCTRLLib;
using EPADINKCTRLLib;
using ePadInk_API_Sample;
using TestSupport;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

public class ePadInkAPISampleTests : IDisposable
{
    /// <summary>
    /// A new instance per test gives each test a fresh form that is already shown; Dispose releases
    /// it.
    /// </summary>
    readonly frmSample form = Ui.Show(new frmSample());

    AxPad Pad => Ui.Field<AxPad>(form, "pad1");
    AxeSign3.AxesCapture Capture => Ui.Field<AxeSign3.AxesCapture>(form, "esCapture1");
    Button Start => Ui.Field<Button>(form, "btnStart");
    TextBox HashData => Ui.Field<TextBox>(form, "txtHashData");
    static string PaperBmp => Application.StartupPath + "\\Paper.bmp";

    public void Dispose() => form.Dispose();

    /// <summary>Answers screen 1 and screen 2 on the pad, then signs in the signing window; gives that window's buttons.</summary>
    string[] SignThroughThePad(Action<Form> look = null)
    {
        // Yes on screen 1 leads to screen 2. Next there opens the signing window inside Ui.Run,
        // and its single answer handles that window.
        Start.PerformClick();
        Pad.Press("Yes");
        string[] buttons = null;
        Ui.Run(() => Pad.Press("Next"), window =>
        {
            // Only the window's direct children are read, because the signing window adds its
            // buttons directly. They are read before Ui.Sign presses OK, so the look callback sees
            // the window as it first opened.
            buttons = window.Controls.OfType<Button>().Select(b => b.Text).ToArray();
            look?.Invoke(window);
            Ui.Sign(window);
        });
        return buttons;
    }

    [Fact]
    public void B1_Start_builds_screen_1_from_the_forms_settings()
    {
        Start.PerformClick();

        Assert.True(Pad.IsOpen);
        Assert.Equal(State.On, Pad.Light);
        Assert.Equal(1001, Pad.ScreenID);
        Assert.Equal("Do you require a Newspaper?", Pad.ScreenText);
        Assert.Equal(new[] { "Yes", "No" }, Pad.ScreenButtons);
        Assert.Equal(FontNameS.COURIER, Pad.FontName);
        Assert.Equal(_TextAlignment.VERTICAL_TOP, Pad.TextAlignment);
        Assert.False(Start.Enabled);
    }

    [Fact]
    public void B2_An_event_on_screen_1_builds_screen_2()
    {
        Start.PerformClick();

        Pad.Press("No");

        Assert.Equal(1002, Pad.ScreenID);
        Assert.Equal("Which paper do you prefer?", Pad.ScreenText);
        Assert.Equal(new[] { "Next" }, Pad.ScreenButtons);
        Assert.Equal(FontNameS.MICROSOFT_SANS_SERIF, Pad.FontName);
        Assert.Equal(_TextAlignment.VERTICAL_CENTER, Pad.TextAlignment);
    }

    [Fact]
    public void B2_An_event_on_screen_2_shows_the_pad_screen_and_signs_with_caption_bitmap_and_signer_name()
    {
        // The signer name and the show-name box are set before signing, so the signing window is
        // expected to show a label with that name.
        Ui.Field<TextBox>(form, "txtSignerName").Text = "Ann Lee";
        Ui.Field<CheckBox>(form, "chkShowName").Checked = true;
        string caption = null;
        bool background = false, name = false;

        string[] buttons = SignThroughThePad(window =>
        {
            caption = window.Text;
            // Any direct child with a background image counts; the bitmap is drawn on the ink pad.
            background = window.Controls.Cast<Control>().Any(c => c.BackgroundImage != null);
            name = window.Controls.OfType<Label>().Any(l => l.Text == "Ann Lee");
        });

        Assert.True(File.Exists(PaperBmp));
        Assert.NotNull(Ui.Field<PictureBox>(form, "picPaper").Image);
        Assert.False(Pad.IsOpen);
        Assert.Equal("VeldaTix", caption);
        Assert.True(background);
        Assert.True(name);
        Assert.Equal(new[] { "OK", "Cancel" }, buttons);
        Assert.Equal(1, Capture.IsSigned);
        Assert.True(Start.Enabled);
    }

    [Fact]
    public void B2_A_second_run_releases_the_first_runs_preview()
    {
        SignThroughThePad();
        var first = Ui.Field<PictureBox>(form, "picPaper").Image;

        SignThroughThePad();

        Assert.NotSame(first, Ui.Field<PictureBox>(form, "picPaper").Image);
        // Reading Width of a disposed System.Drawing image throws ArgumentException, so this shows
        // that the second run released the first preview.
        Assert.Throws<ArgumentException>(() => first.Width);
    }

    [Fact]
    public void B2_A_background_bitmap_that_is_no_image_is_reported_and_Start_is_enabled_again()
    {
        // The temporary file holds text, not an image, so loading it as the background bitmap
        // fails.
        string notAnImage = Path.GetTempFileName();
        File.WriteAllText(notAnImage, "not a bitmap");
        Ui.Field<TextBox>(form, "txtBitmap").Text = notAnImage;
        Start.PerformClick();
        Pad.Press("Yes");

        // No answers are given, so only message boxes are expected. Single then requires that
        // exactly one report was shown, and IsSigned 0 confirms nothing was signed.
        var messages = Ui.Run(() => Pad.Press("Next"));

        // The file is deleted before the asserts, so a failing assert does not leave it behind.
        File.Delete(notAnImage);
        Assert.Single(messages);
        Assert.Equal(0, Capture.IsSigned);
        Assert.True(Start.Enabled);
    }

    [Fact]
    public void B2_Without_a_set_button_style_signing_offers_OK_Clear_and_Cancel()
    {
        // Unchecking the box leaves the default style, which gives OK, Clear and Cancel in the
        // order the signing window adds them.
        Ui.Field<CheckBox>(form, "chkSetButton").Checked = false;

        Assert.Equal(new[] { "OK", "Clear", "Cancel" }, SignThroughThePad());
        Assert.Equal(1, Capture.IsSigned);
    }

    [Fact]
    public void B2_An_event_on_another_screen_is_only_reported()
    {
        Start.PerformClick();
        // Screen 1005 is neither screen 1 nor screen 2. A press on it should only report the event
        // ID and the screen ID, with no signing.
        Pad.CreateScreen(ScreenType.ST_TEXTONLY, ButtonType.BT_OK, "Other", FontSize.FS_SMALL, 1005);

        var messages = Ui.Run(() => Pad.Press("OK"));

        Assert.Equal(new[] { "EventID : 1  ScreenID : 1005" }, messages);
        Assert.Equal(0, Capture.IsSigned);
    }

    [Fact]
    public void B3_Verify_Document_tells_whether_the_hash_data_changed()
    {
        SignThroughThePad();

        // The first check runs against the hash data as signed. Changing the text box must then
        // change the hashed content, so the second check reports a change.
        var unchanged = Ui.Run(() => Ui.Click(form, "btnVerifyDocument"));
        HashData.Text = "other data";
        var changed = Ui.Run(() => Ui.Click(form, "btnVerifyDocument"));

        Assert.Equal(new[] { "Hashed content not changed after signing." }, unchanged);
        Assert.Equal(new[] { "Hashed content changed after signing." }, changed);
    }

    [Fact]
    public void B4_Get_Sign_Data_shows_the_signature_as_text()
    {
        SignThroughThePad();

        var messages = Ui.Run(() => Ui.Click(form, "btnGetSignData"));

        // The message box must show exactly the text that GetSignData gives for the signed
        // control.
        Assert.Equal(new[] { Capture.GetSignData() }, messages);
        Assert.NotEmpty(messages[0]);
    }

    [Fact]
    public void B5_Closing_deletes_Paper_bmp_and_switches_the_open_pad_off()
    {
        // Signing first makes Paper.bmp exist, and Start opens the pad again. Closing must then
        // delete the file, close the pad and switch its light Off.
        SignThroughThePad();
        Start.PerformClick();
        Assert.True(Pad.IsOpen);

        form.Close();

        Assert.False(File.Exists(PaperBmp));
        Assert.False(Pad.IsOpen);
        Assert.Equal(State.Off, Pad.Light);
    }
}
