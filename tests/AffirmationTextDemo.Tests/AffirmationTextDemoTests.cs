/*
 * xUnit tests that drive the affirmation demo form as a user would. They reach its private
 * controls by field name, press buttons on the pad's screens, and check the pad, the capture
 * control's IsSigned, Sign.bmp and the Start button. Pressing Sign on the pad opens a modal
 * signing window, so that press runs inside Ui.Run, whose answer draws ink and accepts. Parallel
 * runs are turned off because every test uses the same Sign.bmp path and the same
 * Application.OpenForms that Ui.Run scans.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Windows.Forms;
using Affirmation_Text_Demo;
using AxEPADINKCTRLLib;
using EPADINKCTRLLib;
using TestSupport;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

public class AffirmationTextDemoTests : IDisposable
{
    /// <summary>
    /// xUnit builds a new instance of this class for each test, so each test gets its own form. The
    /// form is shown here so that its Load runs, and Dispose releases it afterwards.
    /// </summary>
    readonly frmSample form = Ui.Show(new frmSample());

    /// <summary>
    /// These fields are looked up by name through reflection over the form's type and its base
    /// types. Renaming a field in frmSample therefore fails only when a test runs, with a
    /// MissingFieldException.
    /// </summary>
    AxPad Pad => Ui.Field<AxPad>(form, "pad1");
    AxeSign3.AxesCapture Capture => Ui.Field<AxeSign3.AxesCapture>(form, "esCapture1");
    Button Start => Ui.Field<Button>(form, "btnStart");
    /// <summary>
    /// Signing on the last page is expected to write this file, and closing the form is expected to
    /// delete it.
    /// </summary>
    static string SignBmp => Application.StartupPath + "\\Sign.bmp";

    public void Dispose() => form.Dispose();

    /// <summary>Starts the demo in the font size given and pages to its last page; gives the pages' texts.</summary>
    List<string> ToLastPage(bool large)
    {
        // The large case picks rdoMedium and the small case picks rdoSmall; A2 expects these to
        // give 6 pages and 3 pages.
        Ui.Field<RadioButton>(form, large ? "rdoMedium" : "rdoSmall").Checked = true;
        Start.PerformClick();
        var pages = new List<string> { Pad.ScreenText };
        // Only the last page offers Sign as its first button (A2 expects Sign and Cancel there),
        // so paging stops on that page.
        while (Pad.ScreenButtons[0] != "Sign")
        {
            Pad.Press("Next");
            pages.Add(Pad.ScreenText);
        }
        return pages;
    }

    [Fact]
    public void A1_Start_opens_the_pad_with_its_light_on_and_the_first_page()
    {
        Start.PerformClick();

        Assert.True(Pad.IsOpen);
        Assert.Equal(State.etiStateOn, Pad.Light);
        Assert.Equal(1001, Pad.ScreenID);
        Assert.StartsWith("DONOR CONSENT:", Pad.ScreenText);
        Assert.Equal(new[] { "Next" }, Pad.ScreenButtons);
        Assert.False(Start.Enabled);
    }

    [Theory]
    [InlineData(false, 3)]
    [InlineData(true, 6)]
    public void A2_Next_pages_through_the_whole_text_and_each_Back_rebuilds_the_exact_previous_page(bool large, int count)
    {
        Ui.Field<RadioButton>(form, large ? "rdoMedium" : "rdoSmall").Checked = true;
        Start.PerformClick();
        var pages = new List<string> { Pad.ScreenText };
        // For every page from 2 to count, Next must show screen 1000 + page. For example, with
        // count 3 this checks screens 1002 and 1003. On every page but the last, Back must rebuild
        // the previous page's exact text and Next must bring the current page back unchanged.
        for (int page = 2; page <= count; page++)
        {
            Pad.Press("Next");
            Assert.Equal(1000 + page, Pad.ScreenID);
            pages.Add(Pad.ScreenText);
            if (page == count) break;
            Assert.Equal(new[] { "Back", "Next" }, Pad.ScreenButtons);
            Pad.Press("Back");
            Assert.Equal(1000 + page - 1, Pad.ScreenID);
            Assert.Equal(pages[page - 2], Pad.ScreenText);
            Pad.Press("Next");
            Assert.Equal(pages[page - 1], Pad.ScreenText);
        }

        Assert.Equal(new[] { "Sign", "Cancel" }, Pad.ScreenButtons);
        // The pages joined by single spaces must equal the display text box, so paging neither
        // loses nor repeats any text.
        Assert.Equal(Ui.Field<TextBox>(form, "txtDisplayText").Text, string.Join(" ", pages));
    }

    [Theory]
    [InlineData(false)]
    [InlineData(true)]
    public void A3_Sign_on_the_last_page_releases_the_pad_and_signs_in_the_capture_control(bool large)
    {
        ToLastPage(large);

        // The only answer draws a stroke on the signing window's ink pad and presses the button
        // labelled Sign, not OK.
        Ui.Run(() => Pad.Press("Sign"), window => Ui.Sign(window, "Sign"));

        Assert.False(Pad.IsOpen);
        Assert.Equal(State.etiHide, Pad.Light);
        Assert.Equal(1, Capture.IsSigned);
        Assert.True(File.Exists(SignBmp));
        Assert.True(Start.Enabled);
    }

    [Theory]
    [InlineData(false)]
    [InlineData(true)]
    public void A4_Cancel_on_the_last_page_releases_the_pad_unsigned(bool large)
    {
        ToLastPage(large);

        Pad.Press("Cancel");

        Assert.False(Pad.IsOpen);
        Assert.Equal(0, Capture.IsSigned);
        Assert.True(Start.Enabled);
    }

    [Fact]
    public void A4_With_no_pad_Start_is_enabled_again_and_nothing_is_shown()
    {
        // With the pad unplugged, Start must not open the pad or build a screen; ScreenID stays 0.
        Pad.PluggedIn = false;

        Start.PerformClick();

        Assert.False(Pad.IsOpen);
        Assert.Equal(0, Pad.ScreenID);
        Assert.True(Start.Enabled);
    }

    [Fact]
    public void A5_Closing_deletes_Sign_bmp_and_closes_an_open_connection()
    {
        // Signing once makes Sign.bmp exist. Starting again then opens the pad, so closing the
        // form has both a file to delete and a connection to close.
        ToLastPage(false);
        Ui.Run(() => Pad.Press("Sign"), window => Ui.Sign(window, "Sign"));
        Assert.True(File.Exists(SignBmp));
        Start.PerformClick();
        Assert.True(Pad.IsOpen);

        form.Close();

        Assert.False(File.Exists(SignBmp));
        Assert.False(Pad.IsOpen);
        Assert.Equal(State.etiHide, Pad.Light);
    }
}
