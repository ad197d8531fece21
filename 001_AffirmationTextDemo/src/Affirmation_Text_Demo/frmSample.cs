using System;
using System.Windows.Forms;
using System.IO;
namespace Affirmation_Text_Demo
{
	public partial class frmSample : System.Windows.Forms.Form
	{
		#region local variables 
		
		private System.ComponentModel.IContainer components;
		
		/// <summary>
		/// Holds the value returned by OpenConnection; nonzero means the pad connection is open. It
		/// is reset to 0 wherever the connection is closed, so the closing handler won't close it a
		/// second time.
		/// </summary>
		private long isConOpened = 0L;
		private bool smallFont;
		private System.Windows.Forms.Label lblText;
		private System.Windows.Forms.TextBox txtDisplayText;
		private System.Windows.Forms.Label lblSignature;
		private System.Windows.Forms.Label lblFontSize;
		private System.Windows.Forms.RadioButton rdoSmall;
		private System.Windows.Forms.RadioButton rdoMedium;
        private System.Windows.Forms.Button btnStart;
        private AxEPADINKCTRLLib.AxPad pad1;
        private AxeSign3.AxesCapture esCapture1;

        private const string __MSGBOX_CAPTION = "ePadInk SDK - Affirmation Text Demo (CSharp Sample)";
        #endregion

        #region constructor and destructor
        public frmSample()
		{
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();
		}
		#endregion

		#region Form functions

		/// <summary>
		/// frmSample_Load is the Loading event handler of the Form frmSample.
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void frmSample_Load(object sender, System.EventArgs e)
		{
			//Assigning text for input test
			txtDisplayText.Text="DONOR CONSENT: I have read What You Must Know Before Giving Blood, "
				+ "and have had a chance to ask questions about the information it contains. If I am at risk for "
				+ "spreading the AIDS virus, I agree not to donate blood to another person. I understand that my "
				+ "blood will be tested for the AIDS virus. If these tests or the information on this form indicate "
				+ "that I should no longer donate blood due to a risk of transmitting AIDS, my blood will not be "
				+ "used. I will be notified, and my name will be entered on a list of deferred donors. I have "
				+ "answered all the questions on this form truthfully to the best of my knowledge. I donate my "
				+ "blood for use as needed.";
			//locating the pad and Capture control.
			pad1.Left=lblSignature.Right+2;
			// Placed after pad1 because it depends on pad1.Right. At design size
			// lblSignature.Right is 12 + 64 = 76, so pad1.Left is 78, pad1.Right is 118 and
			// esCapture1.Left is 119.
			esCapture1.Left=pad1.Right+1;
		}
		/// <summary>
		/// btnStart_Click is the Click event handler of the Form frmSample,
		/// it create the device screen and starts the signature capturing 
		/// in Capture control.
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void btnStart_Click(object sender, System.EventArgs e)
		{

			try
            {
                // Stays disabled for the whole paged run. It is re-enabled only when
                // OpenConnection or a pad call fails or when an event arrives on the last screen.
                btnStart.Enabled = false;
                // Removes any signature captured in an earlier run before a new run begins.
                esCapture1.ClearSign();
                // Hide the screen bitmap and Status text and combox while capturing signature.
                //SETAPAPPEARANCE_ALL, SETAPAPPEARANCE_BITMAP, SETAPAPPEARANCE_STATUSTEXT, SETAPAPPEARANCE_COMBOBOX
                esCapture1.SetSignAppearanceOptions(0x00, 0, 1, 1, 0, 0, 1);
                //Close the connection for clear out previous signature.
                if (isConOpened != 0)
                {
                    // A connection still marked open from an earlier run is closed before a new
                    // one is opened.
                    pad1.CloseConnection();
                }
                //Open connection for sending text to Device Screen
                isConOpened = pad1.OpenConnection();
                // A zero result means no connection. The button is re-enabled so staff can try
                // again.
                if (isConOpened != 0)
                {
                    //To ON device LED Light 
                    pad1.Light = EPADINKCTRLLib.State.etiStateOn;
                    // The radio choice picks the page set. Both sets start at screen ID 1001, and
                    // Pad1_OnHandleData reads the choice kept here to choose which
                    // sequence that ID belongs to.
                    smallFont = rdoSmall.Checked;
                    if (rdoSmall.Checked)
                    {
                        //Small font - 25 characters display per line.
                        pad1.CreateScreen(EPADINKCTRLLib.ScreenType.etiSuggestedScreen, EPADINKCTRLLib.ButtonType.etiButtonNext, "DONOR CONSENT: I have read What You Must Know Before Giving Blood, and have had a chance to ask questions about the information it contains. If I am at risk for spreading the AIDS virus, I agree not to donate blood to another person.", EPADINKCTRLLib.FontSize.etiFontSmall, 1001);
                    }
                    else if (rdoMedium.Checked)
                    {
                        //Large font - 12 characters display per line.
                        pad1.CreateScreen(EPADINKCTRLLib.ScreenType.etiSuggestedScreen, EPADINKCTRLLib.ButtonType.etiButtonNext, "DONOR CONSENT: I have read What You Must Know Before Giving Blood, and have had a chance to ask questions about the", EPADINKCTRLLib.FontSize.etiFontMedium, 1001);
                    }
                }
                else
                {
                    btnStart.Enabled = true;
                }
            }
            catch (Exception exp)
            {

                MessageBox.Show(exp.Message, __MSGBOX_CAPTION, MessageBoxButtons.OK, MessageBoxIcon.Error);
                btnStart.Enabled = true;
            }
		}
		/// <summary>
		/// frmSample_FormClosing is the FormClosing event handler of the Form frmSample,
		/// it is used to close the device connection, light off and delete the bitmap if exists.
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void frmSample_FormClosing(object sender, System.Windows.Forms.FormClosingEventArgs e)
		{
			try
			{	
				//deleting the file when closing the form
				if(System.IO.File.Exists(Application.StartupPath + "\\Sign.bmp"))
				{ 
					// Removes a Sign.bmp left in the startup folder, so none is kept after the
					// form closes.
					File.Delete(Application.StartupPath + "\\Sign.bmp");
				}
				// The light and connection are touched only while a connection is recorded as
				// open, because the sign and cancel paths have already closed it.
				if(isConOpened != 0)
				{ 
					//Light off when closing the form.
					pad1.Light = EPADINKCTRLLib.State.etiHide;
					//Close the connection to digitizer when closing the form.
					pad1.CloseConnection();
				}
				isConOpened=0;
			}
			catch (Exception exp)
			{
				
				System.Windows.Forms.MessageBox.Show(exp.Message,__MSGBOX_CAPTION,MessageBoxButtons.OK,MessageBoxIcon.Error);
			}
		}
		#endregion
		#region Control Events
		
		/// <summary>
		/// Drives the paging state machine. e.screenID is the page that raised the event; per the
		/// comments below, eventID 6 is back, 7 is next, 8 is sign and 9 is cancel. Each step
		/// rebuilds the whole screen with the page text and the buttons for that position.
		/// </summary>
		private void Pad1_OnHandleData(object sender, AxEPADINKCTRLLib._IPadEvents_OnHandleDataEvent e)
        {
            // The font choice is the one kept at Start, so switching the radio button during a
            // run leaves that run's page sequence as it is.
            if (smallFont)
            {
                try
                {
                    if (e.screenID == 1001)
                    {
                        if (e.eventID == 7)
                        {
                            pad1.Light = EPADINKCTRLLib.State.etiStateOn;
                            // Small font splits the statement into 3 pages (1001 to 1003). Each
                            // page holds whole sentences, and the pages joined in order give the
                            // text in txtDisplayText.
                            pad1.CreateScreen(EPADINKCTRLLib.ScreenType.etiSuggestedScreen, EPADINKCTRLLib.ButtonType.etiButtonNextBack, "I understand that my blood will be tested for the AIDS virus. If these tests or the information on this form indicate that I should no longer donate blood due to a risk of transmitting AIDS, my blood will not be used.", EPADINKCTRLLib.FontSize.etiFontSmall, 1002);
                        }
                    }
                    else if (e.screenID == 1002)
                    {
                        //Back button to previous screen
                        if (e.eventID == 6)
                        {
                            pad1.Light = EPADINKCTRLLib.State.etiStateOn;
                            pad1.CreateScreen(EPADINKCTRLLib.ScreenType.etiSuggestedScreen, EPADINKCTRLLib.ButtonType.etiButtonNext, "DONOR CONSENT: I have read What You Must Know Before Giving Blood, and have had a chance to ask questions about the information it contains. If I am at risk for spreading the AIDS virus, I agree not to donate blood to another person.", EPADINKCTRLLib.FontSize.etiFontSmall, 1001);
                        }
                        //Next button to next screen
                        else if (e.eventID == 7)
                        {
                            pad1.Light = EPADINKCTRLLib.State.etiStateOn;
                            // Only the last page offers Sign and Cancel instead of Next and Back.
                            pad1.CreateScreen(EPADINKCTRLLib.ScreenType.etiSuggestedScreen, EPADINKCTRLLib.ButtonType.etiButtonSignCancel, "I will be notified, and my name will be entered on a list of deferred donors. I have answered all the questions on this form truthfully to the best of my knowledge. I donate my blood for use as needed.", EPADINKCTRLLib.FontSize.etiFontSmall, 1003);
                        }
                    }
                    //For sign button 
                    else if (e.screenID == 1003)
                    {
                        if (e.eventID == 8)
                        {
                            // The order here is light off, flag cleared, connection closed, then
                            // capture started. The capture therefore begins with no pad connection
                            // recorded as open.
                            pad1.Light = EPADINKCTRLLib.State.etiHide; //devie light off.
                            isConOpened = 0;
                            pad1.CloseConnection();//Close the connection
                            esCapture1.StartSign(eSign3.ButtonStyle.eSignCancel, 0);//start signature.
                        }
                        //For cancel button
                        if (e.eventID == 9)
                        {
                            pad1.Light = EPADINKCTRLLib.State.etiHide;
                            isConOpened = 0;
                            pad1.CloseConnection();
                        }

                        //It is a event comes from digitizer thread, so should use Methodinvoker to access
                        //the GUI thread items.
                        this.Invoke(new System.Action(() => {
                                                                // Runs for any event on the last page, not just sign
                                                                // or cancel. Invoke moves the update onto the UI
                                                                // thread that owns btnStart.
                                                                btnStart.Enabled = true;
                                                            }));
                    }
                }
                catch (Exception exp)
                {
                    System.Windows.Forms.MessageBox.Show(exp.Message, __MSGBOX_CAPTION, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else
            {
                // Large font splits the same statement into 6 pages (1001 to 1006). Pages break
                // mid-sentence, for example page 1001 ends with "about the" and page 1002 starts
                // with "information it contains."
                try
                {
                    if (e.screenID == 1001)
                    {
                        if (e.eventID == 7)
                        {
                            pad1.Light = EPADINKCTRLLib.State.etiStateOn;
                            // Pages 1002 to 1005 all carry Next and Back, and each Back rebuilds
                            // the exact text of the previous page. If a page's text is edited, the
                            // copy used by the neighbouring Back branch must be changed to match.
                            pad1.CreateScreen(EPADINKCTRLLib.ScreenType.etiSuggestedScreen, EPADINKCTRLLib.ButtonType.etiButtonNextBack, "information it contains. If I am at risk for spreading the AIDS virus, I agree not to donate blood to another person.", EPADINKCTRLLib.FontSize.etiFontMedium, 1002);
                        }
                    }
                    else if (e.screenID == 1002)
                    {
                        //Back button to previous screen
                        if (e.eventID == 6)
                        {
                            pad1.Light = EPADINKCTRLLib.State.etiStateOn;
                            pad1.CreateScreen(EPADINKCTRLLib.ScreenType.etiSuggestedScreen, EPADINKCTRLLib.ButtonType.etiButtonNext, "DONOR CONSENT: I have read What You Must Know Before Giving Blood, and have had a chance to ask questions about the", EPADINKCTRLLib.FontSize.etiFontMedium, 1001);
                        }
                        //Next button to next screen
                        else if (e.eventID == 7)
                        {
                            pad1.Light = EPADINKCTRLLib.State.etiStateOn;
                            pad1.CreateScreen(EPADINKCTRLLib.ScreenType.etiSuggestedScreen, EPADINKCTRLLib.ButtonType.etiButtonNextBack, "I understand that my blood will be tested for the AIDS virus. If these tests or the information on this form indicate that", EPADINKCTRLLib.FontSize.etiFontMedium, 1003);
                        }
                    }
                    else if (e.screenID == 1003)
                    {
                        if (e.eventID == 6)
                        {
                            pad1.Light = EPADINKCTRLLib.State.etiStateOn;
                            pad1.CreateScreen(EPADINKCTRLLib.ScreenType.etiSuggestedScreen, EPADINKCTRLLib.ButtonType.etiButtonNextBack, "information it contains. If I am at risk for spreading the AIDS virus, I agree not to donate blood to another person.", EPADINKCTRLLib.FontSize.etiFontMedium, 1002);
                        }
                        else if (e.eventID == 7)
                        {
                            pad1.Light = EPADINKCTRLLib.State.etiStateOn;
                            pad1.CreateScreen(EPADINKCTRLLib.ScreenType.etiSuggestedScreen, EPADINKCTRLLib.ButtonType.etiButtonNextBack, "I should no longer donate blood due to a risk of transmitting AIDS, my blood will not be used.", EPADINKCTRLLib.FontSize.etiFontMedium, 1004);
                        }
                    }
                    else if (e.screenID == 1004)
                    {
                        if (e.eventID == 6)
                        {
                            pad1.Light = EPADINKCTRLLib.State.etiStateOn;
                            pad1.CreateScreen(EPADINKCTRLLib.ScreenType.etiSuggestedScreen, EPADINKCTRLLib.ButtonType.etiButtonNextBack, "I understand that my blood will be tested for the AIDS virus. If these tests or the information on this form indicate that", EPADINKCTRLLib.FontSize.etiFontMedium, 1003);
                        }
                        else if (e.eventID == 7)
                        {
                            pad1.Light = EPADINKCTRLLib.State.etiStateOn;
                            pad1.CreateScreen(EPADINKCTRLLib.ScreenType.etiSuggestedScreen, EPADINKCTRLLib.ButtonType.etiButtonNextBack, "I will be notified, and my name will be entered on a list of deferred donors. I have answered all the questions on", EPADINKCTRLLib.FontSize.etiFontMedium, 1005);
                        }
                    }
                    else if (e.screenID == 1005)
                    {
                        if (e.eventID == 6)
                        {
                            pad1.Light = EPADINKCTRLLib.State.etiStateOn;
                            pad1.CreateScreen(EPADINKCTRLLib.ScreenType.etiSuggestedScreen, EPADINKCTRLLib.ButtonType.etiButtonNextBack, "I should no longer donate blood due to a risk of transmitting AIDS, my blood will not be used.", EPADINKCTRLLib.FontSize.etiFontMedium, 1004);
                        }
                        else if (e.eventID == 7)
                        {
                            pad1.Light = EPADINKCTRLLib.State.etiStateOn;
                            // As in the small set, only the final page gets Sign and Cancel.
                            pad1.CreateScreen(EPADINKCTRLLib.ScreenType.etiSuggestedScreen, EPADINKCTRLLib.ButtonType.etiButtonSignCancel, "this form truthfully to the best of my knowledge. I donate my blood for use as needed.", EPADINKCTRLLib.FontSize.etiFontMedium, 1006);
                        }
                    }
                    //For sign button 
                    else if (e.screenID == 1006)
                    {
                        if (e.eventID == 8)
                        {
                            // Same order as the small set: the pad is released before signature
                            // capture starts.
                            pad1.Light = EPADINKCTRLLib.State.etiHide;//device light off 
                            isConOpened = 0;
                            pad1.CloseConnection(); //close the opened connection.
                            this.esCapture1.StartSign(eSign3.ButtonStyle.eSignCancel, 0);//start signature.
                        }
                        //for cancel button
                        else if (e.eventID == 9)
                        {
                            pad1.Light = EPADINKCTRLLib.State.etiHide;//device light off
                            isConOpened = 0;
                            pad1.CloseConnection();//close the opened connection
                        }
                        //It is a event comes from digitizer thread, so should use Methodinvoker to access
                        //the GUI thread items.
                        this.Invoke(new System.Action( () => { btnStart.Enabled = true; } ));
                    }
                }
                catch (Exception exp)
                {
                    System.Windows.Forms.MessageBox.Show(exp.Message, __MSGBOX_CAPTION, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
        }
		#endregion
	}
}
