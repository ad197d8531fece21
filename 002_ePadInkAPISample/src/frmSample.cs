/*
 * Runs a two-screen question flow on a connected signature pad and then passes control to an
 * embedded signature-capture control. Start opens the pad connection and creates screen 1001 from
 * the left column of settings. The pad's OnHandleData event answers screen 1001 by creating screen
 * 1002 from the second set of settings. It answers screen 1002 by saving the pad image to
 * Paper.bmp for preview, configuring the capture control, closing the pad connection and starting
 * the signing. The isConOpened field is shared by every handler as the record of an open pad
 * connection, and Verify and Get Sign Data read back from the capture control afterwards.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.IO;
using EPADINKCTRLLib;
using eSign3;

namespace ePadInk_API_Sample
{
	public class frmSample : Form
	{
		/// <summary>
		/// Used as the title of every error message box in this form.
		/// </summary>
		string __MSGBOX_CAPTION = "ePadInk SDK - ePadInk API Sample (CSharp Sample)";
		/// <summary>
		/// Holds the last GetSignData result; it is only read back into a message box.
		/// </summary>
		string strSignData;
		/// <summary>
		/// Nonzero while the pad connection is open. It is set from OpenConnection's return value
		/// and reset to 0 before each CloseConnection, and every pad step checks it first.
		/// </summary>
		long isConOpened;
		/// <summary>
		/// Checkbox states turned into 0 or 1, because the capture control's appearance options and
		/// Cross take numeric values rather than bools.
		/// </summary>
		short chkSnameValue, chkDateValue, chkLogoValue, chkLabelsValue, chkScreenCrossValue;
		/// <summary>
		/// Bitmap loaded from Paper.bmp for the preview. It is disposed before each new run and on
		/// closing, because a Bitmap built from a path keeps that file open and would block
		/// rewriting or deleting it.
		/// </summary>
		Bitmap bmpPaper;        

		private System.ComponentModel.IContainer components;
		private GroupBox grpBox1;
		private Label lblScreen1;
		private Label lblScreenType1;
		private ComboBox cmbScreenType1;
		private TextBox txtQ1;
		private Label lblMessage1;
		private ComboBox cmbButtonStyle1;
		private Label lblButtonStyle1;
		private Label lblFontSize1;
		private ComboBox cmbFontSize1;
		private Label lblFontName1;
		private ComboBox cmbFontName1;
		private Label lblTextAlignment1;
		private ComboBox cmbTextAlignment1;
		private Label lblLine1;
		private Label lblScreenType2;
		private Label lblScreen2;
		private ComboBox cmbScreenType2;
		private Label lblMessage2;
		private TextBox txtQ2;
		private Label lblButtonStyle2;
		private ComboBox cmbButtonStyle2;
		private ComboBox cmbFontSize2;
		private Label lblFontSize2;
		private Label lblFontName2;
		private ComboBox cmbFontName2;
		private Label lblTextAlignment2;
		private ComboBox cmbTextAlignment2;
		private PictureBox picPaper;
		private GroupBox grpBox2;
		private Label lblLineText1;
		private Label lblLine2;
		private Label lblLine3;
		private CheckBox chkSname;
		private CheckBox chkDate;
		private CheckBox chkLogo;
		private CheckBox chkLabels;
		private CheckBox chkScreenCross;
		private Label lblLineText2;
		private Label lblLine4;
		private Label lblLine5;
		private Label lblHashData;
		private TextBox txtHashData;
		private Label lblLine6;
		private Label lblScreenDetails;
		private Label lblLine7;
		private TextBox txtCaption;
		private Label lblCaption;
		private Label lblBitmap;
		private TextBox txtBitmap;
		private CheckBox chkCaption;
		private CheckBox chkBitmap;
		private Label lblSignerName;
		private Label labelNote;
		private TextBox txtSignerName;
		private ComboBox cmbButtonStyle3;
		private Label lblButtonStyle3;
		private CheckBox chkShowName;
		private CheckBox chkSetButton;
		private AxeSign3.AxesCapture esCapture1;
		private Label lblSignature;
		private AxEPADINKCTRLLib.AxPad pad1;
		private Button btnStart;
		private Button btnVerifyDocument;
		private Button btnGetSignData;

		public frmSample()
		{            
			InitializeComponent();
            // Runs after InitializeComponent, which set AutoScaleMode to None, so DPI scaling is
            // what finally applies.
            this.AutoScaleMode = AutoScaleMode.Dpi;

        }        

		private void frmSample_Load(object sender, System.EventArgs e)
		{                               
            using (Graphics g = this.CreateGraphics())
			{
				if(g.DpiX > 96)
				{
					// Above 96 DPI the form font shrinks by the DPI ratio. For example, at 144 DPI
					// the factor is 1.5 and the size is 9 / 1.5 = 6 points.
					float factor = g.DpiX / 96;
					float size = 9 / factor;
					this.Font = new Font(this.Font.FontFamily,   size,   FontStyle.Regular);
					lblScreen2.Font = lblScreen1.Font = new Font(this.Font.FontFamily,   size,   FontStyle.Bold);
					// Puts the capture control back to its designer size of 170 by 84.
					esCapture1.Size = new Size(170,84);
				}
			}
            // Replaces the designer's fixed bitmap path with one under the executable's folder.
            txtBitmap.Text = Application.StartupPath+"\\BMPs\\signpad.bmp";
            
            // Each handler casts SelectedIndex straight to a pad enum, so item order decides the
            // value sent. Here index 4 in button style 1 is BT_YES_NO and index 6 in style 2 is
            // BT_NEXT.
            cmbButtonStyle1.SelectedIndex = 4;
            cmbButtonStyle2.SelectedIndex = 6;
            cmbButtonStyle3.SelectedIndex = 2;
            
            cmbScreenType1.SelectedIndex = 0;
            cmbScreenType2.SelectedIndex = 1;
            
            cmbFontSize1.SelectedIndex = 1;
            cmbFontSize2.SelectedIndex = 1;

            cmbFontName1.SelectedIndex = 1;
            cmbFontName2.SelectedIndex = 2;

            cmbTextAlignment1.SelectedIndex = 0;
            cmbTextAlignment2.SelectedIndex = 1;                        

            // Runs after the font change so that positions are computed from the resized labels.
            ResizeFormControls();
		}
        
        /// <summary>
        /// launch first LCD screen with text instructions plus Yes/No buttons 
        /// </summary>        
        private void btnStart_Click(object sender, System.EventArgs e)
		{
			try
			{
                // Start stays disabled until screen 1002 has been handled or the connection or a
                // step fails, so a second run cannot overlap a live one.
                this.btnStart.Enabled = false;               
                // Clears the preview and any earlier signature before a new run.
                this.picPaper.Image = null;                
                if (this.bmpPaper != null) this.bmpPaper.Dispose();
                this.esCapture1.ClearSign();
                if(isConOpened != 0)//if there is a connection, it close it 1st and then retry
                {
                    pad1.CloseConnection();
                }
				
                //open connection to signpad            
                isConOpened = pad1.OpenConnection();      
                
                if (chkSname.Checked == true)
                    chkSnameValue = 1;
                else
                    chkSnameValue = 0;

                if (chkDate.Checked == true)
                    chkDateValue = 1;
                else
                    chkDateValue = 0;

                if (chkLogo.Checked == true)
                    chkLogoValue = 1;
                else
                    chkLogoValue = 0;

                if (chkLabels.Checked == true)
                    chkLabelsValue = 1;
                else
                    chkLabelsValue = 0;               

                // The Name, Date, Logo and Labels flags go to the capture control before the pad
                // flow, so they are in place for the signature taken at the end. The first and
                // fifth arguments are passed as 0.
                esCapture1.SetSignAppearanceOptionsEx(0,chkSnameValue,chkDateValue,chkLogoValue,0,chkLabelsValue) ;                

                if (isConOpened != 0)
                {                    
                    //if connection with signpad is successful set backlight on and create screen as per settings
					pad1.Light = State.On;		
					// Font name and alignment are pad properties, not CreateScreen arguments, so
					// they are set before the screen is created.
					pad1.FontName = (FontNameS)cmbFontName1.SelectedIndex;
					pad1.TextAlignment = (_TextAlignment)cmbTextAlignment1.SelectedIndex;
                    // Screen ID 1001 is the value pad1_OnHandleData matches to move on to the
                    // second screen.
                    pad1.CreateScreen((ScreenType)cmbScreenType1.SelectedIndex, (ButtonType)cmbButtonStyle1.SelectedIndex, txtQ1.Text, (FontSize)cmbFontSize1.SelectedIndex, 1001);                    
                }
                else
                    btnStart.Enabled = true;
            }
			catch(Exception ex)
			{
				MessageBox.Show (ex.Message, __MSGBOX_CAPTION, MessageBoxButtons.OK, MessageBoxIcon.Error); 
				btnStart.Enabled = true;
			}
		}

        /// <summary>
        /// Get data which is being signed
        /// </summary>
		private void btnGetSignData_Click(object sender, EventArgs e)
		{
			try
			{
				// The data is fetched fresh on each click and shown unchanged.
				strSignData = esCapture1.GetSignData();
				MessageBox.Show(strSignData, "VeldaTix");
			}
			catch(Exception ex)
			{
				MessageBox.Show (ex.Message, __MSGBOX_CAPTION, MessageBoxButtons.OK, MessageBoxIcon.Error); 
			}
		}
        
        /// <summary>        
        /// This function call by verify button
        /// -Compare the signed data to check other objects not modified
        /// </summary>
		private void btnVerifyDocument_Click(object sender, EventArgs e)
		{
			try
			{
				// When the capture control does not report a signature, the click does nothing.
				if(esCapture1.IsSigned == 1)
				{      
                    if (chkScreenCross.Checked == true)
                        chkScreenCrossValue = 1;
                    else
                        chkScreenCrossValue = 0;

                    // Cross and HashData are reassigned from the current UI, so the check uses
                    // whatever Hash Data holds at click time, not at signing time.
                    esCapture1.Cross = (_CrossStatus)chkScreenCrossValue;
					esCapture1.HashData = txtHashData.Text;
					long lngReturn;
					lngReturn = esCapture1.VerifyContents();
					// A return value other than the three statuses listed shows no message.
					switch(lngReturn)
					{
						case (long)HashingStatus.NotModified:
							MessageBox.Show("Hashed content not changed after signing.", "VeldaTix",MessageBoxButtons.OK,MessageBoxIcon.Information);
							break;
						case (long)HashingStatus.Modified:
                            MessageBox.Show("Hashed content changed after signing.", "VeldaTix", MessageBoxButtons.OK, MessageBoxIcon.Information);
							break;
						case (long)HashingStatus.NotImplemented:
                            MessageBox.Show("Hashing was not implemented", "VeldaTix", MessageBoxButtons.OK, MessageBoxIcon.Information);
							break;
					}
				}
			}
			catch(Exception ex)
			{
				MessageBox.Show (ex.Message, __MSGBOX_CAPTION, MessageBoxButtons.OK, MessageBoxIcon.Error); 
			}
		}
        
        /// <summary>
        /// Form closing event, after user closes the form 
        /// </summary>
		private void frmSample_FormClosing(object sender, FormClosingEventArgs e)
		{
			try
			{
                // The preview and the bitmap's hold on Paper.bmp are released first, so the file
                // delete below can succeed.
                this.picPaper.Image = null;
                this.picPaper.Update();
                if (this.bmpPaper != null)
                {
                    this.bmpPaper.Dispose();
                    this.bmpPaper = null;
                }
                if (File.Exists(Application.StartupPath + "\\Paper.bmp"))
                    File.Delete(Application.StartupPath + "\\Paper.bmp");

                // After a finished signing the screen 1002 branch has already closed the
                // connection and cleared the flag, so this shutdown runs only when a flow stopped
                // before that point.
                if (isConOpened != 0)
				{
					//when user closes the form, need to reset signpad, close connection, and backlight turned off 
					pad1.Light = State.Off;										
					pad1.CloseConnection();				
				}

				isConOpened = 0;
			}
			catch(Exception ex)
			{
				MessageBox.Show (ex.Message, __MSGBOX_CAPTION, MessageBoxButtons.OK, MessageBoxIcon.Error); 
			}
		}

        /// <summary>
        /// After first screen is initiated (Newspaper Question screen)
        /// </summary>
		private void pad1_OnHandleData(object sender, AxEPADINKCTRLLib._IPadEvents_OnHandleDataEvent e)
		{
			// Events are routed by screen ID: 1001 comes from Start and 1002 from the branch
			// below. Any other screen only shows its event and screen IDs.
			if (e.screenID == 1001)
			{
				try
				{
					if (isConOpened != 0)
					{
						//creates second screen (display the signature capture screen: Paper and Paperless)
						pad1.Light = State.On;
						// The combo box reads and the CreateScreen call are each marshalled to the
						// form's thread with Invoke.
						this.Invoke((Action)(()=>{pad1.FontName = (FontNameS)cmbFontName2.SelectedIndex;}));                       
                        this.Invoke((Action)(() => { pad1.TextAlignment = (_TextAlignment)cmbTextAlignment2.SelectedIndex; }));
                        this.Invoke((Action)(() => { pad1.CreateScreen((ScreenType)cmbScreenType2.SelectedIndex, (ButtonType)cmbButtonStyle2.SelectedIndex, txtQ2.Text, (FontSize)cmbFontSize2.SelectedIndex, 1002); }));
                    }              
				}
				catch(Exception ex)
				{
					MessageBox.Show (ex.Message, __MSGBOX_CAPTION, MessageBoxButtons.OK, MessageBoxIcon.Error); 
					this.Invoke((Action)(() => { this.btnStart.Enabled = true; }));
				}
			}
			else if (e.screenID == 1002)
			{
				try
				{
                    // The pad's image is written to Paper.bmp at picPaper's size and loaded only
                    // if the file now exists.
                    this.pad1.GetImage(Application.StartupPath+"\\Paper.bmp",this.picPaper.Width,this.picPaper.Height);
                    if (File.Exists(Application.StartupPath + "\\Paper.bmp"))
                    {
                        this.bmpPaper = new Bitmap(Application.StartupPath + "\\Paper.bmp");
                        this.picPaper.Image = this.bmpPaper;
                        this.Invoke((Action)(() => { this.picPaper.Update(); }));
                    }

                    pad1.ClearEventRects();
                    
                    // Caption and background image are applied only when their boxes are checked.
                    // The four numbers are passed to SetBkImage unchanged.
                    if (chkCaption.Checked == true) esCapture1.SignDlgCaption = txtCaption.Text;
                    if (chkBitmap.Checked == true) esCapture1.SetBkImage(txtBitmap.Text,29,34,287,175);

                    // The signer name is sent only when the text is non-empty, with every other
                    // detail passed as null.
                    if (txtSignerName.Text != "" && txtSignerName.Text != null) esCapture1.SetSignerDetailsEx(txtSignerName.Text, null, null, null, null, null, null, null);

                    if (chkScreenCross.Checked == true)
                        chkScreenCrossValue = 1;
                    else
                        chkScreenCrossValue = 0;

                    esCapture1.Cross = (_CrossStatus)chkScreenCrossValue;

                    esCapture1.ShowSignerName = chkShowName.Checked;

                    esCapture1.HashData = txtHashData.Text;

                    // Both branches clear the flag and close the pad connection before StartSign,
                    // so signing begins with the pad released. The checked branch also passes
                    // cmbButtonStyle3's index as a ButtonStyle, with 1 as the second argument.
                    if (chkSetButton.Checked == true)
                    {
                        isConOpened = 0;
                        pad1.CloseConnection();                        
                        this.Invoke((Action)(() => { esCapture1.StartSign((ButtonStyle)cmbButtonStyle3.SelectedIndex, 1); }));                        
                    }
                    else
                    {
                        isConOpened = 0;
                        pad1.CloseConnection();                        
                        esCapture1.StartSign();                        
                    }

                    this.Invoke((Action)(() => { this.btnStart.Enabled = true; }));
                }
                catch (Exception ex)
				{
					MessageBox.Show (ex.Message, __MSGBOX_CAPTION, MessageBoxButtons.OK, MessageBoxIcon.Error); 
					this.Invoke((Action)(() => { this.btnStart.Enabled = true; }));
				}
			}
			else
			{
                MessageBox.Show("EventID : " + e.eventID + "  ScreenID : " + e.screenID, "VeldaTix");
			}
		}

        /// <summary>
        /// Resize controls when loaded 
        /// </summary>
        private void ResizeFormControls()
        {
            // Layout is built from label right edges, so it follows the label widths produced by
            // the current font. All screen 1 and screen 2 inputs share the left edge
            // lblScreenType1.Right + 15.
            cmbScreenType1.Left = lblScreenType1.Right + 15;
            txtQ1.Left = cmbScreenType1.Left;
            cmbButtonStyle1.Left = cmbScreenType1.Left;
            cmbFontSize1.Left = cmbScreenType1.Left;
            cmbFontName1.Left = cmbScreenType1.Left;
            cmbTextAlignment1.Left = cmbScreenType1.Left;

            cmbScreenType2.Left = cmbScreenType1.Left;
            txtQ2.Left = cmbScreenType1.Left;
            cmbButtonStyle2.Left = cmbScreenType1.Left;
            cmbFontSize2.Left = cmbScreenType1.Left;
            cmbFontName2.Left = cmbScreenType1.Left;
            cmbTextAlignment2.Left = cmbScreenType1.Left;
            picPaper.Top = cmbTextAlignment2.Bottom + 3;

            // Widths come from content: grpBox1 from txtQ1's right edge plus 10, grpBox2 from the
            // note label, and the form from grpBox2's right edge plus 30.
            grpBox1.Width = txtQ1.Right + 10;

            grpBox2.Left = grpBox1.Width + 20;
            grpBox2.Width = labelNote.Right + 5;
            this.Width = grpBox2.Right + 30;

            lblLine3.Left = lblLineText1.Right;
            lblLine5.Left = lblLineText2.Right;
            lblLine7.Left = lblScreenDetails.Right;

            // The right-hand inputs share txtHashData's left edge, and the capture control sits 12
            // below the button style combo.
            txtHashData.Left = lblHashData.Right + 15;
            txtCaption.Left = txtHashData.Left;
            txtBitmap.Left = txtHashData.Left;            
            txtSignerName.Left = txtHashData.Left;
            cmbButtonStyle3.Left = txtHashData.Left;
            esCapture1.Left = cmbButtonStyle3.Left;
            esCapture1.Top = cmbButtonStyle3.Bottom + 12;

            chkCaption.Left = txtCaption.Right + 12;
            chkBitmap.Left = txtBitmap.Right + 12;
            chkShowName.Left = chkBitmap.Left;
            chkSetButton.Left = chkBitmap.Left;

            // The three buttons sit in one row 10 below grpBox1's height, each 5 to the right of
            // the one before it.
            btnStart.Top = grpBox1.Height + 10;
            btnVerifyDocument.Top = grpBox1.Height + 10;
            btnGetSignData.Top = grpBox1.Height + 10;

            btnVerifyDocument.Left = btnStart.Right + 5;
            btnGetSignData.Left = btnVerifyDocument.Right + 5;

            // pad1 is created hidden and is only parked beside the Signature label.
            pad1.Left = lblSignature.Left + 4;
            pad1.Top = lblSignature.Top + 2;
        }

		protected override void Dispose(bool disposing)
		{
			// Only the designer's components container is disposed here. bmpPaper is released in
			// FormClosing.
			if (disposing && components != null)
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		/// <summary>
		/// Creates and places the controls. It wires pad1's OnHandleData, the three buttons, Load
		/// and FormClosing to the handlers above, and fills the combo lists whose order the index
		/// casts rely on.
		/// </summary>
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmSample));
			this.grpBox1 = new System.Windows.Forms.GroupBox();
			this.picPaper = new System.Windows.Forms.PictureBox();
			this.cmbTextAlignment2 = new System.Windows.Forms.ComboBox();
			this.lblTextAlignment2 = new System.Windows.Forms.Label();
			this.cmbFontName2 = new System.Windows.Forms.ComboBox();
			this.lblFontName2 = new System.Windows.Forms.Label();
			this.cmbFontSize2 = new System.Windows.Forms.ComboBox();
			this.lblFontSize2 = new System.Windows.Forms.Label();
			this.cmbButtonStyle2 = new System.Windows.Forms.ComboBox();
			this.lblButtonStyle2 = new System.Windows.Forms.Label();
			this.txtQ2 = new System.Windows.Forms.TextBox();
			this.lblMessage2 = new System.Windows.Forms.Label();
			this.cmbScreenType2 = new System.Windows.Forms.ComboBox();
			this.lblScreenType2 = new System.Windows.Forms.Label();
			this.lblScreen2 = new System.Windows.Forms.Label();
			this.lblLine1 = new System.Windows.Forms.Label();
			this.cmbTextAlignment1 = new System.Windows.Forms.ComboBox();
			this.lblTextAlignment1 = new System.Windows.Forms.Label();
			this.cmbFontName1 = new System.Windows.Forms.ComboBox();
			this.lblFontName1 = new System.Windows.Forms.Label();
			this.cmbFontSize1 = new System.Windows.Forms.ComboBox();
			this.lblFontSize1 = new System.Windows.Forms.Label();
			this.cmbButtonStyle1 = new System.Windows.Forms.ComboBox();
			this.lblButtonStyle1 = new System.Windows.Forms.Label();
			this.txtQ1 = new System.Windows.Forms.TextBox();
			this.lblMessage1 = new System.Windows.Forms.Label();
			this.cmbScreenType1 = new System.Windows.Forms.ComboBox();
			this.lblScreenType1 = new System.Windows.Forms.Label();
			this.lblScreen1 = new System.Windows.Forms.Label();
			this.grpBox2 = new System.Windows.Forms.GroupBox();
			this.pad1 = new AxEPADINKCTRLLib.AxPad();
			this.esCapture1 = new AxeSign3.AxesCapture();
			this.lblSignature = new System.Windows.Forms.Label();
			this.chkSetButton = new System.Windows.Forms.CheckBox();
			this.chkShowName = new System.Windows.Forms.CheckBox();
			this.cmbButtonStyle3 = new System.Windows.Forms.ComboBox();
			this.lblButtonStyle3 = new System.Windows.Forms.Label();
			this.txtSignerName = new System.Windows.Forms.TextBox();
			this.lblSignerName = new System.Windows.Forms.Label();
			this.labelNote = new System.Windows.Forms.Label();
			this.chkBitmap = new System.Windows.Forms.CheckBox();
			this.chkCaption = new System.Windows.Forms.CheckBox();
			this.txtBitmap = new System.Windows.Forms.TextBox();
			this.lblBitmap = new System.Windows.Forms.Label();
			this.txtCaption = new System.Windows.Forms.TextBox();
			this.lblCaption = new System.Windows.Forms.Label();
			this.lblLine7 = new System.Windows.Forms.Label();
			this.lblLine6 = new System.Windows.Forms.Label();
			this.lblScreenDetails = new System.Windows.Forms.Label();
			this.txtHashData = new System.Windows.Forms.TextBox();
			this.lblHashData = new System.Windows.Forms.Label();
			this.lblLine5 = new System.Windows.Forms.Label();
			this.lblLineText2 = new System.Windows.Forms.Label();
			this.lblLine4 = new System.Windows.Forms.Label();
			this.chkScreenCross = new System.Windows.Forms.CheckBox();
			this.chkLogo = new System.Windows.Forms.CheckBox();
			this.chkLabels = new System.Windows.Forms.CheckBox();
			this.chkDate = new System.Windows.Forms.CheckBox();
			this.chkSname = new System.Windows.Forms.CheckBox();
			this.lblLine3 = new System.Windows.Forms.Label();
			this.lblLineText1 = new System.Windows.Forms.Label();
			this.lblLine2 = new System.Windows.Forms.Label();
			this.btnStart = new System.Windows.Forms.Button();
			this.btnVerifyDocument = new System.Windows.Forms.Button();
			this.btnGetSignData = new System.Windows.Forms.Button();
			this.grpBox1.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.picPaper)).BeginInit();
			this.grpBox2.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.pad1)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.esCapture1)).BeginInit();
			this.SuspendLayout();
			// 
			// grpBox1
			// 
			this.grpBox1.Controls.Add(this.picPaper);
			this.grpBox1.Controls.Add(this.cmbTextAlignment2);
			this.grpBox1.Controls.Add(this.lblTextAlignment2);
			this.grpBox1.Controls.Add(this.cmbFontName2);
			this.grpBox1.Controls.Add(this.lblFontName2);
			this.grpBox1.Controls.Add(this.cmbFontSize2);
			this.grpBox1.Controls.Add(this.lblFontSize2);
			this.grpBox1.Controls.Add(this.cmbButtonStyle2);
			this.grpBox1.Controls.Add(this.lblButtonStyle2);
			this.grpBox1.Controls.Add(this.txtQ2);
			this.grpBox1.Controls.Add(this.lblMessage2);
			this.grpBox1.Controls.Add(this.cmbScreenType2);
			this.grpBox1.Controls.Add(this.lblScreenType2);
			this.grpBox1.Controls.Add(this.lblScreen2);
			this.grpBox1.Controls.Add(this.lblLine1);
			this.grpBox1.Controls.Add(this.cmbTextAlignment1);
			this.grpBox1.Controls.Add(this.lblTextAlignment1);
			this.grpBox1.Controls.Add(this.cmbFontName1);
			this.grpBox1.Controls.Add(this.lblFontName1);
			this.grpBox1.Controls.Add(this.cmbFontSize1);
			this.grpBox1.Controls.Add(this.lblFontSize1);
			this.grpBox1.Controls.Add(this.cmbButtonStyle1);
			this.grpBox1.Controls.Add(this.lblButtonStyle1);
			this.grpBox1.Controls.Add(this.txtQ1);
			this.grpBox1.Controls.Add(this.lblMessage1);
			this.grpBox1.Controls.Add(this.cmbScreenType1);
			this.grpBox1.Controls.Add(this.lblScreenType1);
			this.grpBox1.Controls.Add(this.lblScreen1);
			this.grpBox1.Location = new System.Drawing.Point(10, 5);
			this.grpBox1.Name = "grpBox1";
			this.grpBox1.Size = new System.Drawing.Size(319, 502);
			this.grpBox1.TabIndex = 0;
			this.grpBox1.TabStop = false;
			this.grpBox1.Text = "Dynamic Text Pushing";
			// 
			// picPaper
			// 
			this.picPaper.BackColor = System.Drawing.Color.White;
			this.picPaper.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.picPaper.Location = new System.Drawing.Point(136, 438);
			this.picPaper.Name = "picPaper";
			this.picPaper.Size = new System.Drawing.Size(147, 50);
			this.picPaper.TabIndex = 57;
			this.picPaper.TabStop = false;
			// 
			// cmbTextAlignment2
			// 
			this.cmbTextAlignment2.BackColor = System.Drawing.SystemColors.Window;
			this.cmbTextAlignment2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cmbTextAlignment2.ForeColor = System.Drawing.Color.Black;
			this.cmbTextAlignment2.FormattingEnabled = true;
			this.cmbTextAlignment2.Items.AddRange(new object[] {
            "VERTICAL_TOP",
            "VERTICAL_CENTER"});
			this.cmbTextAlignment2.Location = new System.Drawing.Point(93, 408);
			this.cmbTextAlignment2.Name = "cmbTextAlignment2";
			this.cmbTextAlignment2.Size = new System.Drawing.Size(137, 21);
			this.cmbTextAlignment2.TabIndex = 51;
			// 
			// lblTextAlignment2
			// 
			this.lblTextAlignment2.AutoSize = true;
			this.lblTextAlignment2.Location = new System.Drawing.Point(7, 411);
			this.lblTextAlignment2.Name = "lblTextAlignment2";
			this.lblTextAlignment2.Size = new System.Drawing.Size(77, 13);
			this.lblTextAlignment2.TabIndex = 52;
			this.lblTextAlignment2.Text = "Text Alignment";
			// 
			// cmbFontName2
			// 
			this.cmbFontName2.BackColor = System.Drawing.SystemColors.Window;
			this.cmbFontName2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cmbFontName2.ForeColor = System.Drawing.Color.Black;
			this.cmbFontName2.FormattingEnabled = true;
			this.cmbFontName2.Items.AddRange(new object[] {
            "ARIAL",
            "COURIER",
            "MICROSOFT_SANS_SERIF",
            "TAHOMA",
            "TIMES_NEW_ROMAN",
            "VERDANA"});
			this.cmbFontName2.Location = new System.Drawing.Point(93, 377);
			this.cmbFontName2.Name = "cmbFontName2";
			this.cmbFontName2.Size = new System.Drawing.Size(174, 21);
			this.cmbFontName2.TabIndex = 55;
			// 
			// lblFontName2
			// 
			this.lblFontName2.AutoSize = true;
			this.lblFontName2.Location = new System.Drawing.Point(9, 377);
			this.lblFontName2.Name = "lblFontName2";
			this.lblFontName2.Size = new System.Drawing.Size(59, 13);
			this.lblFontName2.TabIndex = 56;
			this.lblFontName2.Text = "Font Name";
			// 
			// cmbFontSize2
			// 
			this.cmbFontSize2.BackColor = System.Drawing.SystemColors.Window;
			this.cmbFontSize2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cmbFontSize2.ForeColor = System.Drawing.Color.Black;
			this.cmbFontSize2.FormattingEnabled = true;
			this.cmbFontSize2.Items.AddRange(new object[] {
            "FS_SMALL",
            "FS_MEDIUM",
            "FS_LARGE"});
			this.cmbFontSize2.Location = new System.Drawing.Point(93, 348);
			this.cmbFontSize2.Name = "cmbFontSize2";
			this.cmbFontSize2.Size = new System.Drawing.Size(111, 21);
			this.cmbFontSize2.TabIndex = 7;
			// 
			// lblFontSize2
			// 
			this.lblFontSize2.AutoSize = true;
			this.lblFontSize2.Location = new System.Drawing.Point(9, 348);
			this.lblFontSize2.Name = "lblFontSize2";
			this.lblFontSize2.Size = new System.Drawing.Size(51, 13);
			this.lblFontSize2.TabIndex = 34;
			this.lblFontSize2.Text = "Font Size";
			// 
			// cmbButtonStyle2
			// 
			this.cmbButtonStyle2.BackColor = System.Drawing.SystemColors.Window;
			this.cmbButtonStyle2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cmbButtonStyle2.ForeColor = System.Drawing.Color.Black;
			this.cmbButtonStyle2.FormattingEnabled = true;
			this.cmbButtonStyle2.Items.AddRange(new object[] {
            "BT_OK",
            "BT_OK_CANCEL",
            "BT_OK_CLEAR",
            "BT_OK_CANCEL_CLEAR",
            "BT_YES_NO",
            "BT_YES_NO_CANCEL",
            "BT_NEXT",
            "BT_PREV_NEXT",
            "BT_PREV_NEXT_CLEAR",
            "BT_ACCEPT_DECLINE",
            "BT_NONE"});
			this.cmbButtonStyle2.Location = new System.Drawing.Point(93, 318);
			this.cmbButtonStyle2.Name = "cmbButtonStyle2";
			this.cmbButtonStyle2.Size = new System.Drawing.Size(174, 21);
			this.cmbButtonStyle2.TabIndex = 6;
			// 
			// lblButtonStyle2
			// 
			this.lblButtonStyle2.AutoSize = true;
			this.lblButtonStyle2.Location = new System.Drawing.Point(9, 318);
			this.lblButtonStyle2.Name = "lblButtonStyle2";
			this.lblButtonStyle2.Size = new System.Drawing.Size(64, 13);
			this.lblButtonStyle2.TabIndex = 33;
			this.lblButtonStyle2.Text = "Button Style";
			// 
			// txtQ2
			// 
			this.txtQ2.Location = new System.Drawing.Point(93, 287);
			this.txtQ2.Name = "txtQ2";
			this.txtQ2.Size = new System.Drawing.Size(219, 20);
			this.txtQ2.TabIndex = 5;
			this.txtQ2.Text = "Which paper do you prefer?";
			// 
			// lblMessage2
			// 
			this.lblMessage2.AutoSize = true;
			this.lblMessage2.Location = new System.Drawing.Point(9, 290);
			this.lblMessage2.Name = "lblMessage2";
			this.lblMessage2.Size = new System.Drawing.Size(50, 13);
			this.lblMessage2.TabIndex = 31;
			this.lblMessage2.Text = "Message";
			// 
			// cmbScreenType2
			// 
			this.cmbScreenType2.BackColor = System.Drawing.SystemColors.Window;
			this.cmbScreenType2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cmbScreenType2.ForeColor = System.Drawing.Color.Black;
			this.cmbScreenType2.FormattingEnabled = true;
			this.cmbScreenType2.Items.AddRange(new object[] {
            "ST_TEXTONLY",
            "ST_INPUT"});
			this.cmbScreenType2.Location = new System.Drawing.Point(93, 255);
			this.cmbScreenType2.Name = "cmbScreenType2";
			this.cmbScreenType2.Size = new System.Drawing.Size(128, 21);
			this.cmbScreenType2.TabIndex = 4;
			// 
			// lblScreenType2
			// 
			this.lblScreenType2.AutoSize = true;
			this.lblScreenType2.Location = new System.Drawing.Point(9, 260);
			this.lblScreenType2.Name = "lblScreenType2";
			this.lblScreenType2.Size = new System.Drawing.Size(68, 13);
			this.lblScreenType2.TabIndex = 32;
			this.lblScreenType2.Text = "Screen Type";
			// 
			// lblScreen2
			// 
			this.lblScreen2.AutoSize = true;
			this.lblScreen2.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
			this.lblScreen2.Location = new System.Drawing.Point(6, 236);
			this.lblScreen2.Name = "lblScreen2";
			this.lblScreen2.Size = new System.Drawing.Size(54, 13);
			this.lblScreen2.TabIndex = 42;
			this.lblScreen2.Text = "Screen2";
			// 
			// lblLine1
			// 
			this.lblLine1.BackColor = System.Drawing.SystemColors.Control;
			this.lblLine1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.lblLine1.Location = new System.Drawing.Point(10, 225);
			this.lblLine1.Name = "lblLine1";
			this.lblLine1.Size = new System.Drawing.Size(302, 2);
			this.lblLine1.TabIndex = 41;
			// 
			// cmbTextAlignment1
			// 
			this.cmbTextAlignment1.BackColor = System.Drawing.SystemColors.Window;
			this.cmbTextAlignment1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cmbTextAlignment1.ForeColor = System.Drawing.Color.Black;
			this.cmbTextAlignment1.FormattingEnabled = true;
			this.cmbTextAlignment1.Items.AddRange(new object[] {
            "VERTICAL_TOP",
            "VERTICAL_CENTER"});
			this.cmbTextAlignment1.Location = new System.Drawing.Point(93, 190);
			this.cmbTextAlignment1.Name = "cmbTextAlignment1";
			this.cmbTextAlignment1.Size = new System.Drawing.Size(137, 21);
			this.cmbTextAlignment1.TabIndex = 41;
			// 
			// lblTextAlignment1
			// 
			this.lblTextAlignment1.AutoSize = true;
			this.lblTextAlignment1.Location = new System.Drawing.Point(10, 193);
			this.lblTextAlignment1.Name = "lblTextAlignment1";
			this.lblTextAlignment1.Size = new System.Drawing.Size(77, 13);
			this.lblTextAlignment1.TabIndex = 50;
			this.lblTextAlignment1.Text = "Text Alignment";
			// 
			// cmbFontName1
			// 
			this.cmbFontName1.BackColor = System.Drawing.SystemColors.Window;
			this.cmbFontName1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cmbFontName1.ForeColor = System.Drawing.Color.Black;
			this.cmbFontName1.FormattingEnabled = true;
			this.cmbFontName1.Items.AddRange(new object[] {
            "ARIAL",
            "COURIER",
            "MICROSOFT_SANS_SERIF",
            "TAHOMA",
            "TIMES_NEW_ROMAN",
            "VERDANA"});
			this.cmbFontName1.Location = new System.Drawing.Point(93, 157);
			this.cmbFontName1.Name = "cmbFontName1";
			this.cmbFontName1.Size = new System.Drawing.Size(174, 21);
			this.cmbFontName1.TabIndex = 53;
			// 
			// lblFontName1
			// 
			this.lblFontName1.AutoSize = true;
			this.lblFontName1.Location = new System.Drawing.Point(10, 165);
			this.lblFontName1.Name = "lblFontName1";
			this.lblFontName1.Size = new System.Drawing.Size(59, 13);
			this.lblFontName1.TabIndex = 54;
			this.lblFontName1.Text = "Font Name";
			// 
			// cmbFontSize1
			// 
			this.cmbFontSize1.BackColor = System.Drawing.SystemColors.Window;
			this.cmbFontSize1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cmbFontSize1.ForeColor = System.Drawing.Color.Black;
			this.cmbFontSize1.FormattingEnabled = true;
			this.cmbFontSize1.Items.AddRange(new object[] {
            "FS_SMALL",
            "FS_MEDIUM",
            "FS_LARGE"});
			this.cmbFontSize1.Location = new System.Drawing.Point(93, 127);
			this.cmbFontSize1.Name = "cmbFontSize1";
			this.cmbFontSize1.Size = new System.Drawing.Size(111, 21);
			this.cmbFontSize1.TabIndex = 3;
			// 
			// lblFontSize1
			// 
			this.lblFontSize1.AutoSize = true;
			this.lblFontSize1.Location = new System.Drawing.Point(10, 132);
			this.lblFontSize1.Name = "lblFontSize1";
			this.lblFontSize1.Size = new System.Drawing.Size(51, 13);
			this.lblFontSize1.TabIndex = 30;
			this.lblFontSize1.Text = "Font Size";
			// 
			// cmbButtonStyle1
			// 
			this.cmbButtonStyle1.BackColor = System.Drawing.SystemColors.Window;
			this.cmbButtonStyle1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cmbButtonStyle1.ForeColor = System.Drawing.Color.Black;
			this.cmbButtonStyle1.FormattingEnabled = true;
			this.cmbButtonStyle1.Items.AddRange(new object[] {
            "BT_OK",
            "BT_OK_CANCEL",
            "BT_OK_CLEAR",
            "BT_OK_CANCEL_CLEAR",
            "BT_YES_NO",
            "BT_YES_NO_CANCEL",
            "BT_NEXT",
            "BT_PREV_NEXT",
            "BT_PREV_NEXT_CLEAR",
            "BT_ACCEPT_DECLINE",
            "BT_NONE"});
			this.cmbButtonStyle1.Location = new System.Drawing.Point(93, 97);
			this.cmbButtonStyle1.Name = "cmbButtonStyle1";
			this.cmbButtonStyle1.Size = new System.Drawing.Size(174, 21);
			this.cmbButtonStyle1.TabIndex = 2;
			// 
			// lblButtonStyle1
			// 
			this.lblButtonStyle1.AutoSize = true;
			this.lblButtonStyle1.Location = new System.Drawing.Point(10, 100);
			this.lblButtonStyle1.Name = "lblButtonStyle1";
			this.lblButtonStyle1.Size = new System.Drawing.Size(64, 13);
			this.lblButtonStyle1.TabIndex = 21;
			this.lblButtonStyle1.Text = "Button Style";
			// 
			// txtQ1
			// 
			this.txtQ1.Location = new System.Drawing.Point(93, 68);
			this.txtQ1.Name = "txtQ1";
			this.txtQ1.Size = new System.Drawing.Size(219, 20);
			this.txtQ1.TabIndex = 2;
			this.txtQ1.Text = "Do you require a Newspaper?";
			// 
			// lblMessage1
			// 
			this.lblMessage1.AutoSize = true;
			this.lblMessage1.Location = new System.Drawing.Point(9, 71);
			this.lblMessage1.Name = "lblMessage1";
			this.lblMessage1.Size = new System.Drawing.Size(50, 13);
			this.lblMessage1.TabIndex = 27;
			this.lblMessage1.Text = "Message";
			// 
			// cmbScreenType1
			// 
			this.cmbScreenType1.BackColor = System.Drawing.SystemColors.Window;
			this.cmbScreenType1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cmbScreenType1.ForeColor = System.Drawing.Color.Black;
			this.cmbScreenType1.FormattingEnabled = true;
			this.cmbScreenType1.Items.AddRange(new object[] {
            "ST_TEXTONLY",
            "ST_INPUT"});
			this.cmbScreenType1.Location = new System.Drawing.Point(93, 40);
			this.cmbScreenType1.Name = "cmbScreenType1";
			this.cmbScreenType1.Size = new System.Drawing.Size(128, 21);
			this.cmbScreenType1.TabIndex = 0;
			// 
			// lblScreenType1
			// 
			this.lblScreenType1.AutoSize = true;
			this.lblScreenType1.Location = new System.Drawing.Point(9, 43);
			this.lblScreenType1.Name = "lblScreenType1";
			this.lblScreenType1.Size = new System.Drawing.Size(68, 13);
			this.lblScreenType1.TabIndex = 28;
			this.lblScreenType1.Text = "Screen Type";
			// 
			// lblScreen1
			// 
			this.lblScreen1.AutoSize = true;
			this.lblScreen1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
			this.lblScreen1.Location = new System.Drawing.Point(6, 19);
			this.lblScreen1.Name = "lblScreen1";
			this.lblScreen1.Size = new System.Drawing.Size(54, 13);
			this.lblScreen1.TabIndex = 35;
			this.lblScreen1.Text = "Screen1";
			// 
			// grpBox2
			// 
			this.grpBox2.Controls.Add(this.pad1);
			this.grpBox2.Controls.Add(this.esCapture1);
			this.grpBox2.Controls.Add(this.lblSignature);
			this.grpBox2.Controls.Add(this.chkSetButton);
			this.grpBox2.Controls.Add(this.chkShowName);
			this.grpBox2.Controls.Add(this.cmbButtonStyle3);
			this.grpBox2.Controls.Add(this.lblButtonStyle3);
			this.grpBox2.Controls.Add(this.txtSignerName);
			this.grpBox2.Controls.Add(this.lblSignerName);
			this.grpBox2.Controls.Add(this.labelNote);
			this.grpBox2.Controls.Add(this.chkBitmap);
			this.grpBox2.Controls.Add(this.chkCaption);
			this.grpBox2.Controls.Add(this.txtBitmap);
			this.grpBox2.Controls.Add(this.lblBitmap);
			this.grpBox2.Controls.Add(this.txtCaption);
			this.grpBox2.Controls.Add(this.lblCaption);
			this.grpBox2.Controls.Add(this.lblLine7);
			this.grpBox2.Controls.Add(this.lblLine6);
			this.grpBox2.Controls.Add(this.lblScreenDetails);
			this.grpBox2.Controls.Add(this.txtHashData);
			this.grpBox2.Controls.Add(this.lblHashData);
			this.grpBox2.Controls.Add(this.lblLine5);
			this.grpBox2.Controls.Add(this.lblLineText2);
			this.grpBox2.Controls.Add(this.lblLine4);
			this.grpBox2.Controls.Add(this.chkScreenCross);
			this.grpBox2.Controls.Add(this.chkLogo);
			this.grpBox2.Controls.Add(this.chkLabels);
			this.grpBox2.Controls.Add(this.chkDate);
			this.grpBox2.Controls.Add(this.chkSname);
			this.grpBox2.Controls.Add(this.lblLine3);
			this.grpBox2.Controls.Add(this.lblLineText1);
			this.grpBox2.Controls.Add(this.lblLine2);
			this.grpBox2.Location = new System.Drawing.Point(345, 5);
			this.grpBox2.Name = "grpBox2";
			this.grpBox2.Size = new System.Drawing.Size(319, 502);
			this.grpBox2.TabIndex = 18;
			this.grpBox2.TabStop = false;
			this.grpBox2.Text = "Signature Capture Screen";
			// 
			// pad1
			// 
			this.pad1.Enabled = true;
			this.pad1.Location = new System.Drawing.Point(35, 408);
			this.pad1.Name = "pad1";
			this.pad1.OcxState = ((System.Windows.Forms.AxHost.State)(resources.GetObject("pad1.OcxState")));
			this.pad1.Size = new System.Drawing.Size(40, 40);
			this.pad1.TabIndex = 26;
			this.pad1.Visible = false;
			this.pad1.OnHandleData += new AxEPADINKCTRLLib._IPadEvents_OnHandleDataEventHandler(this.pad1_OnHandleData);
			// 
			// esCapture1
			// 
			this.esCapture1.Enabled = true;
			this.esCapture1.Location = new System.Drawing.Point(78, 374);
			this.esCapture1.Name = "esCapture1";
			this.esCapture1.OcxState = ((System.Windows.Forms.AxHost.State)(resources.GetObject("esCapture1.OcxState")));
			this.esCapture1.Size = new System.Drawing.Size(170, 84);
			this.esCapture1.TabIndex = 57;
			// 
			// lblSignature
			// 
			this.lblSignature.AutoSize = true;
			this.lblSignature.Location = new System.Drawing.Point(6, 382);
			this.lblSignature.Name = "lblSignature";
			this.lblSignature.Size = new System.Drawing.Size(55, 13);
			this.lblSignature.TabIndex = 37;
			this.lblSignature.Text = "Signature:";
			// 
			// chkSetButton
			// 
			this.chkSetButton.AutoSize = true;
			this.chkSetButton.Checked = true;
			this.chkSetButton.CheckState = System.Windows.Forms.CheckState.Checked;
			this.chkSetButton.Location = new System.Drawing.Point(217, 346);
			this.chkSetButton.Name = "chkSetButton";
			this.chkSetButton.Size = new System.Drawing.Size(76, 17);
			this.chkSetButton.TabIndex = 17;
			this.chkSetButton.Text = "Set Button";
			this.chkSetButton.UseVisualStyleBackColor = true;
			// 
			// chkShowName
			// 
			this.chkShowName.AutoSize = true;
			this.chkShowName.Location = new System.Drawing.Point(217, 315);
			this.chkShowName.Name = "chkShowName";
			this.chkShowName.Size = new System.Drawing.Size(84, 17);
			this.chkShowName.TabIndex = 15;
			this.chkShowName.Text = "Show Name";
			this.chkShowName.UseVisualStyleBackColor = true;
			// 
			// cmbButtonStyle3
			// 
			this.cmbButtonStyle3.BackColor = System.Drawing.SystemColors.Window;
			this.cmbButtonStyle3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cmbButtonStyle3.ForeColor = System.Drawing.Color.Black;
			this.cmbButtonStyle3.FormattingEnabled = true;
			this.cmbButtonStyle3.Items.AddRange(new object[] {
            "BT_OK",
            "BT_OK_CLEAR",
            "BT_OK_CANCEL",
            "BT_OK_CLEAR_CANCEL"});
			this.cmbButtonStyle3.Location = new System.Drawing.Point(78, 342);
			this.cmbButtonStyle3.Name = "cmbButtonStyle3";
			this.cmbButtonStyle3.Size = new System.Drawing.Size(122, 21);
			this.cmbButtonStyle3.TabIndex = 16;
			// 
			// lblButtonStyle3
			// 
			this.lblButtonStyle3.AutoSize = true;
			this.lblButtonStyle3.Location = new System.Drawing.Point(6, 345);
			this.lblButtonStyle3.Name = "lblButtonStyle3";
			this.lblButtonStyle3.Size = new System.Drawing.Size(67, 13);
			this.lblButtonStyle3.TabIndex = 21;
			this.lblButtonStyle3.Text = "Button Style:";
			// 
			// txtSignerName
			// 
			this.txtSignerName.Location = new System.Drawing.Point(78, 312);
			this.txtSignerName.Name = "txtSignerName";
			this.txtSignerName.Size = new System.Drawing.Size(122, 20);
			this.txtSignerName.TabIndex = 14;
			// 
			// lblSignerName
			// 
			this.lblSignerName.AutoSize = true;
			this.lblSignerName.Location = new System.Drawing.Point(6, 318);
			this.lblSignerName.Name = "lblSignerName";
			this.lblSignerName.Size = new System.Drawing.Size(71, 13);
			this.lblSignerName.TabIndex = 25;
			this.lblSignerName.Text = "Signer Name:";
			// 
			// labelNote
			// 
			this.labelNote.AutoSize = true;
			this.labelNote.Location = new System.Drawing.Point(6, 287);
			this.labelNote.Name = "labelNote";
			this.labelNote.Size = new System.Drawing.Size(301, 13);
			this.labelNote.TabIndex = 22;
			this.labelNote.Text = "Note: Bitmap should be Monochrome with 320X200 resolution.";
			// 
			// chkBitmap
			// 
			this.chkBitmap.AutoSize = true;
			this.chkBitmap.Checked = true;
			this.chkBitmap.CheckState = System.Windows.Forms.CheckState.Checked;
			this.chkBitmap.Location = new System.Drawing.Point(217, 249);
			this.chkBitmap.Name = "chkBitmap";
			this.chkBitmap.Size = new System.Drawing.Size(77, 17);
			this.chkBitmap.TabIndex = 13;
			this.chkBitmap.Text = "Set Bitmap";
			this.chkBitmap.UseVisualStyleBackColor = true;
			// 
			// chkCaption
			// 
			this.chkCaption.AutoSize = true;
			this.chkCaption.Checked = true;
			this.chkCaption.CheckState = System.Windows.Forms.CheckState.Checked;
			this.chkCaption.Location = new System.Drawing.Point(217, 222);
			this.chkCaption.Name = "chkCaption";
			this.chkCaption.Size = new System.Drawing.Size(81, 17);
			this.chkCaption.TabIndex = 11;
			this.chkCaption.Text = "Set Caption";
			this.chkCaption.UseVisualStyleBackColor = true;
			// 
			// txtBitmap
			// 
			this.txtBitmap.Location = new System.Drawing.Point(78, 249);
			this.txtBitmap.Name = "txtBitmap";
			this.txtBitmap.Size = new System.Drawing.Size(122, 20);
			this.txtBitmap.TabIndex = 12;
			this.txtBitmap.Text = "C:\\Program Files (x86)\\VeldaTix Desktop\\SDKs\\ePadInk SDK (ActiveX)\\BMPs\\signpad.bmp";
			// 
			// lblBitmap
			// 
			this.lblBitmap.AutoSize = true;
			this.lblBitmap.Location = new System.Drawing.Point(6, 255);
			this.lblBitmap.Name = "lblBitmap";
			this.lblBitmap.Size = new System.Drawing.Size(42, 13);
			this.lblBitmap.TabIndex = 20;
			this.lblBitmap.Text = "Bitmap:";
			// 
			// txtCaption
			// 
			this.txtCaption.Location = new System.Drawing.Point(78, 220);
			this.txtCaption.Name = "txtCaption";
			this.txtCaption.Size = new System.Drawing.Size(122, 20);
			this.txtCaption.TabIndex = 10;
			this.txtCaption.Text = "VeldaTix";
			// 
			// lblCaption
			// 
			this.lblCaption.AutoSize = true;
			this.lblCaption.Location = new System.Drawing.Point(6, 223);
			this.lblCaption.Name = "lblCaption";
			this.lblCaption.Size = new System.Drawing.Size(46, 13);
			this.lblCaption.TabIndex = 19;
			this.lblCaption.Text = "Caption:";
			// 
			// lblLine7
			// 
			this.lblLine7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.lblLine7.Location = new System.Drawing.Point(106, 206);
			this.lblLine7.Name = "lblLine7";
			this.lblLine7.Size = new System.Drawing.Size(205, 2);
			this.lblLine7.TabIndex = 64;
			// 
			// lblLine6
			// 
			this.lblLine6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.lblLine6.Location = new System.Drawing.Point(0, 206);
			this.lblLine6.Name = "lblLine6";
			this.lblLine6.Size = new System.Drawing.Size(35, 2);
			this.lblLine6.TabIndex = 63;
			// 
			// lblScreenDetails
			// 
			this.lblScreenDetails.AutoSize = true;
			this.lblScreenDetails.Location = new System.Drawing.Point(33, 198);
			this.lblScreenDetails.Name = "lblScreenDetails";
			this.lblScreenDetails.Size = new System.Drawing.Size(76, 13);
			this.lblScreenDetails.TabIndex = 62;
			this.lblScreenDetails.Text = "Screen Details";
			// 
			// txtHashData
			// 
			this.txtHashData.Location = new System.Drawing.Point(78, 148);
			this.txtHashData.Name = "txtHashData";
			this.txtHashData.Size = new System.Drawing.Size(138, 20);
			this.txtHashData.TabIndex = 9;
			this.txtHashData.Text = "hash data";
			// 
			// lblHashData
			// 
			this.lblHashData.AutoSize = true;
			this.lblHashData.Location = new System.Drawing.Point(6, 151);
			this.lblHashData.Name = "lblHashData";
			this.lblHashData.Size = new System.Drawing.Size(61, 13);
			this.lblHashData.TabIndex = 44;
			this.lblHashData.Text = "Hash Data:";
			// 
			// lblLine5
			// 
			this.lblLine5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.lblLine5.Location = new System.Drawing.Point(129, 117);
			this.lblLine5.Name = "lblLine5";
			this.lblLine5.Size = new System.Drawing.Size(182, 2);
			this.lblLine5.TabIndex = 61;
			// 
			// lblLineText2
			// 
			this.lblLineText2.AutoSize = true;
			this.lblLineText2.Location = new System.Drawing.Point(36, 109);
			this.lblLineText2.Name = "lblLineText2";
			this.lblLineText2.Size = new System.Drawing.Size(95, 13);
			this.lblLineText2.TabIndex = 60;
			this.lblLineText2.Text = "Set the Hash Data";
			// 
			// lblLine4
			// 
			this.lblLine4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.lblLine4.Location = new System.Drawing.Point(0, 117);
			this.lblLine4.Name = "lblLine4";
			this.lblLine4.Size = new System.Drawing.Size(35, 2);
			this.lblLine4.TabIndex = 59;
			// 
			// chkScreenCross
			// 
			this.chkScreenCross.AutoSize = true;
			this.chkScreenCross.Checked = true;
			this.chkScreenCross.CheckState = System.Windows.Forms.CheckState.Checked;
			this.chkScreenCross.Location = new System.Drawing.Point(6, 75);
			this.chkScreenCross.Name = "chkScreenCross";
			this.chkScreenCross.Size = new System.Drawing.Size(167, 17);
			this.chkScreenCross.TabIndex = 38;
			this.chkScreenCross.Text = "Cross when contents modified";
			this.chkScreenCross.UseVisualStyleBackColor = true;
			// 
			// chkLogo
			// 
			this.chkLogo.AutoSize = true;
			this.chkLogo.Checked = true;
			this.chkLogo.CheckState = System.Windows.Forms.CheckState.Checked;
			this.chkLogo.Location = new System.Drawing.Point(227, 41);
			this.chkLogo.Name = "chkLogo";
			this.chkLogo.Size = new System.Drawing.Size(50, 17);
			this.chkLogo.TabIndex = 39;
			this.chkLogo.Text = "Logo";
			this.chkLogo.UseVisualStyleBackColor = true;
			// 
			// chkLabels
			// 
			this.chkLabels.AutoSize = true;
			this.chkLabels.Location = new System.Drawing.Point(150, 41);
			this.chkLabels.Name = "chkLabels";
			this.chkLabels.Size = new System.Drawing.Size(57, 17);
			this.chkLabels.TabIndex = 40;
			this.chkLabels.Text = "Labels";
			this.chkLabels.UseVisualStyleBackColor = true;
			// 
			// chkDate
			// 
			this.chkDate.AutoSize = true;
			this.chkDate.Checked = true;
			this.chkDate.CheckState = System.Windows.Forms.CheckState.Checked;
			this.chkDate.Location = new System.Drawing.Point(78, 41);
			this.chkDate.Name = "chkDate";
			this.chkDate.Size = new System.Drawing.Size(49, 17);
			this.chkDate.TabIndex = 41;
			this.chkDate.Text = "Date";
			this.chkDate.UseVisualStyleBackColor = true;
			// 
			// chkSname
			// 
			this.chkSname.AutoSize = true;
			this.chkSname.Location = new System.Drawing.Point(6, 41);
			this.chkSname.Name = "chkSname";
			this.chkSname.Size = new System.Drawing.Size(54, 17);
			this.chkSname.TabIndex = 8;
			this.chkSname.Text = "Name";
			this.chkSname.UseVisualStyleBackColor = true;
			// 
			// lblLine3
			// 
			this.lblLine3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.lblLine3.Location = new System.Drawing.Point(141, 28);
			this.lblLine3.Name = "lblLine3";
			this.lblLine3.Size = new System.Drawing.Size(172, 2);
			this.lblLine3.TabIndex = 58;
			// 
			// lblLineText1
			// 
			this.lblLineText1.AutoSize = true;
			this.lblLineText1.Location = new System.Drawing.Point(31, 20);
			this.lblLineText1.Name = "lblLineText1";
			this.lblLineText1.Size = new System.Drawing.Size(111, 13);
			this.lblLineText1.TabIndex = 57;
			this.lblLineText1.Text = "Display with Signature";
			// 
			// lblLine2
			// 
			this.lblLine2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.lblLine2.Location = new System.Drawing.Point(0, 28);
			this.lblLine2.Name = "lblLine2";
			this.lblLine2.Size = new System.Drawing.Size(35, 2);
			this.lblLine2.TabIndex = 0;
			// 
			// btnStart
			// 
			this.btnStart.AutoSize = true;
			this.btnStart.Location = new System.Drawing.Point(191, 518);
			this.btnStart.Name = "btnStart";
			this.btnStart.Size = new System.Drawing.Size(88, 23);
			this.btnStart.TabIndex = 46;
			this.btnStart.Text = "Start";
			this.btnStart.UseVisualStyleBackColor = true;
			this.btnStart.Click += new System.EventHandler(this.btnStart_Click);
			// 
			// btnVerifyDocument
			// 
			this.btnVerifyDocument.AutoSize = true;
			this.btnVerifyDocument.Location = new System.Drawing.Point(299, 518);
			this.btnVerifyDocument.Name = "btnVerifyDocument";
			this.btnVerifyDocument.Size = new System.Drawing.Size(102, 23);
			this.btnVerifyDocument.TabIndex = 47;
			this.btnVerifyDocument.Text = "Verify Document";
			this.btnVerifyDocument.UseVisualStyleBackColor = true;
			this.btnVerifyDocument.Click += new System.EventHandler(this.btnVerifyDocument_Click);
			// 
			// btnGetSignData
			// 
			this.btnGetSignData.AutoSize = true;
			this.btnGetSignData.Location = new System.Drawing.Point(416, 518);
			this.btnGetSignData.Name = "btnGetSignData";
			this.btnGetSignData.Size = new System.Drawing.Size(102, 23);
			this.btnGetSignData.TabIndex = 48;
			this.btnGetSignData.Text = "Get Sign Data";
			this.btnGetSignData.UseVisualStyleBackColor = true;
			this.btnGetSignData.Click += new System.EventHandler(this.btnGetSignData_Click);
			// 
			// frmSample
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.ClientSize = new System.Drawing.Size(673, 553);
			this.Controls.Add(this.btnGetSignData);
			this.Controls.Add(this.btnVerifyDocument);
			this.Controls.Add(this.btnStart);
			this.Controls.Add(this.grpBox2);
			this.Controls.Add(this.grpBox1);
			this.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "frmSample";
			this.ShowInTaskbar = false;
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "ePadInk SDK - ePadInk API Sample";
			this.TopMost = true;
			this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmSample_FormClosing);
			this.Load += new System.EventHandler(this.frmSample_Load);
			this.grpBox1.ResumeLayout(false);
			this.grpBox1.PerformLayout();
			((System.ComponentModel.ISupportInitialize)(this.picPaper)).EndInit();
			this.grpBox2.ResumeLayout(false);
			this.grpBox2.PerformLayout();
			((System.ComponentModel.ISupportInitialize)(this.pad1)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.esCapture1)).EndInit();
			this.ResumeLayout(false);
			this.PerformLayout();
		}
	}
}
