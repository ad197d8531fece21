/*
 * A Windows Forms window that drives a signature-capture ActiveX control. Signer details go from
 * the text boxes into the control and can be read back, the checkboxes become 1/0 appearance flags
 * before a capture, and the hash text box is handed to the control both before signing and before
 * verifying. State is shared across handlers: signData holds the last signature string, the
 * chk*Value flags recorded by Start Sign are reused by Open Sign, and memImage is filled by the
 * Print button and drawn by the page handler.
 */
namespace esSDKSample
{
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using System.Runtime.InteropServices;
using System.IO;

    public partial class frmSDKSample : System.Windows.Forms.Form 
    {
        internal System.Windows.Forms.Label lblSignerName;
        internal System.Windows.Forms.TextBox txtSignerName;
        internal System.Windows.Forms.Label lblOrgUnit;
        internal System.Windows.Forms.TextBox txtOrgUnit;
        internal System.Windows.Forms.Label lblOrg;
        internal System.Windows.Forms.TextBox txtOrg;
        internal System.Windows.Forms.Label lblCity;
        internal System.Windows.Forms.TextBox txtCity;
        internal System.Windows.Forms.Label lblState;
        internal System.Windows.Forms.TextBox txtState;
        internal System.Windows.Forms.Label lblCountry;
        internal System.Windows.Forms.TextBox txtCountry;
        internal System.Windows.Forms.Label lbleMail;
        internal System.Windows.Forms.TextBox txteMail;
        internal System.Windows.Forms.Label lblLocation;
        internal System.Windows.Forms.TextBox txtLocation;
        internal System.Windows.Forms.Label lblHashData;
        internal System.Windows.Forms.TextBox txtHashData;
        internal System.Windows.Forms.Label lblSignature;
        internal AxeSign3.AxesCapture VeldaTix1;
        internal System.Windows.Forms.ComboBox cmbBut;
        internal System.Windows.Forms.Label lblBtnStyle;
        internal System.Windows.Forms.Button cmdVerifyDocument;
        internal System.Windows.Forms.Button cmdStartSign;
        internal System.Windows.Forms.Button cmdGetSignDetails;
        internal System.Windows.Forms.Button cmdSaveImage;
        internal System.Windows.Forms.Button cmdOpenSign;
        internal System.Windows.Forms.Button cmdGetSignData;
        internal System.Windows.Forms.Button cmdPrint;
        internal System.Windows.Forms.Button cmdSignerDetails;
        internal System.Windows.Forms.GroupBox GroupBox1;
        internal System.Windows.Forms.CheckBox chkLocation;
        internal System.Windows.Forms.CheckBox chkDate;
        internal System.Windows.Forms.CheckBox chkLabels;
        internal System.Windows.Forms.CheckBox chkLogo;
        internal System.Windows.Forms.CheckBox chkCross;
        internal System.Windows.Forms.CheckBox chkName;
        internal System.Windows.Forms.Button cmdClearAll;
        /// <summary>
        /// Last signature string from the control; set to null by Set Signer Details and by Start
        /// Sign before capture, filled by Start Sign or Get Sign Data, and passed unchanged to
        /// OpenSign.
        /// </summary>
        private string signData;
        internal System.Windows.Forms.PrintDialog PrintDialog1;
        internal System.Drawing.Printing.PrintDocument PrintDoc1;
        internal System.Windows.Forms.ColorDialog CDialog;
        private System.ComponentModel.IContainer components;
        /// <summary>
        /// Appearance flags as 1 or 0, written only in cmdStartSign; until Start Sign has run once
        /// they keep their default of 0, so Open Sign then passes all five as 0.
        /// </summary>
        private short chkSnameValue;
        private short chkDateValue;
        private short chkLogoValue;
        private short chkLabelsValue;
        private short chkLocationValue;
        /// <summary>
        /// Snapshot of the window taken by BuildFormImage and drawn by PrintDoc1_PrintPage, which
        /// disposes it after drawing.
        /// </summary>
        private Bitmap memImage;

        /// <summary>
        /// GDI block copy used by BuildFormImage to copy the window's pixels into a bitmap.
        /// </summary>
        [System.Runtime.InteropServices.DllImport("gdi32.dll")]
        public static extern bool BitBlt(IntPtr hdcDest, int nXDest, int nYDest, int nWidth, int nHeight, IntPtr hdcSrc, int nXSrc, int nYSrc, int dwRop); 

        public frmSDKSample()
        {
            InitializeComponent();
        }


        private void cmdSignerDetails_Click(object sender, System.EventArgs e)
        {
            signData = null;
            // Each box is trimmed before being passed, in the same eight-field order that
            // GetSignerDetailsEx returns.
            VeldaTix1.SetSignerDetailsEx(txtSignerName.Text.Trim(), txtOrgUnit.Text.Trim(), txtOrg.Text.Trim(), txtCity.Text.Trim(), txtState.Text.Trim(), txtCountry.Text.Trim(), txteMail.Text.Trim(), txtLocation.Text.Trim());
        }

        private void cmdStartSign_Click(object sender, System.EventArgs e)
        {
            signData = null;

            if (chkName.Checked) chkSnameValue = 1; else chkSnameValue = 0;
            if (chkDate.Checked) chkDateValue = 1; else chkDateValue = 0;
            if (chkLogo.Checked) chkLogoValue = 1; else chkLogoValue = 0;
            if (chkLabels.Checked) chkLabelsValue = 1; else chkLabelsValue = 0;
            if (chkLocation.Checked) chkLocationValue = 1; else chkLocationValue = 0;

            // The hash text is set before StartSign, so the capture uses whatever the box holds at
            // this moment.
            VeldaTix1.HashData = this.txtHashData.Text;

            Color bordercolor = Color.Black;

            // ToOle gives a COLORREF, and for black that is 0, so the first argument is 0u; the
            // flag order here is name, date, logo, location, labels, not the order they were
            // computed in.
            VeldaTix1.SetSignAppearanceOptionsEx(Convert.ToUInt32(ColorTranslator.ToOle(bordercolor)), chkSnameValue, chkDateValue, chkLogoValue, chkLocationValue, chkLabelsValue);

            if (chkCross.Checked) VeldaTix1.Cross = eSign3._CrossStatus.CS_YES; else
                VeldaTix1.Cross = eSign3._CrossStatus.CS_NO;

            // The combo box index is cast directly to the button style, so the item order in the
            // list must match the enum order.
            VeldaTix1.StartSign((eSign3.ButtonStyle)cmbBut.SelectedIndex, 1);

            // signData is read right after StartSign returns; if the control does not report
            // IsSigned as 1, signData stays null from the reset above.
            if (VeldaTix1.IsSigned == 1) 
            {
                signData = VeldaTix1.GetSignData();
            }
        }

        private void cmdGetSignDetails_Click(object sender, System.EventArgs e)
        {
            string strSignerName = string.Empty;
            string strOrgUnit = string.Empty;
            string strOrg = string.Empty;
            string strCity = string.Empty;
            string strState = string.Empty;
            string strCountry = string.Empty;
            string strEmail = string.Empty;
            string strLocation = string.Empty;

            // The eight locals start empty and are filled through ref, and then every text box is
            // overwritten, including with empty results.
            VeldaTix1.GetSignerDetailsEx(ref strSignerName, ref strOrgUnit, ref strOrg, ref strCity, ref strState, ref strCountry, ref strEmail, ref strLocation);

            txtSignerName.Text = strSignerName;
            txtOrgUnit.Text = strOrgUnit;
            txtOrg.Text = strOrg;
            txtCity.Text = strCity;
            txtState.Text = strState;
            txtCountry.Text = strCountry;
            txteMail.Text = strEmail;
            txtLocation.Text = strLocation;
        }

        private void cmdVerifyDocument_Click(object sender, System.EventArgs e)
        {
            if (VeldaTix1.IsSigned == 1) 
            {
                // Cross is refreshed from the checkbox only when a signature exists; otherwise the
                // control keeps its earlier setting.
                if (chkCross.Checked) VeldaTix1.Cross = eSign3._CrossStatus.CS_YES; else
                    VeldaTix1.Cross = eSign3._CrossStatus.CS_NO;
            }

            // Verification runs with the box's current text, not the text present at Start Sign.
            VeldaTix1.HashData = this.txtHashData.Text;
          
            int retValue = VeldaTix1.VerifyContents();
           
            // Only 0, 1 and 2 are handled; any other return value shows no message.
            switch (retValue)
            {
                case 0:
                    //Hashed content not changed after signing.
                    MessageBox.Show("Hashed content not changed after signing.", "VeldaTix", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                    break;

                case 1:
                    //Hashed content changed after signing.
                    MessageBox.Show("Hashed content changed after signing.", "VeldaTix", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                    break;

                case 2:
                    //Hashing was not implemented. 
                    MessageBox.Show("Hashing was not implemented.", "VeldaTix", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                    break;
            }
        }

        private void cmdClearAll_Click(object sender, System.EventArgs e)
        {
            VeldaTix1.ClearSign();

            cmdSignerDetails.Enabled = true;
            // Assigning null to a TextBox's Text leaves it empty.
            txtSignerName.Text = null;
            txtOrgUnit.Text = null;
            txtOrg.Text = null;
            txtCity.Text = null;
            txtState.Text = null;
            txtCountry.Text = null;
            txteMail.Text = null;
            txtLocation.Text = null;
            // Only Name, Location and Labels are unchecked here; Date, Logo and Cross keep their
            // current state.
            chkName.Checked = false;
            chkLocation.Checked = false;
            chkLabels.Checked = false;
            // Index 3 is "BT_OK_CLEAR_CANCEL", the same default that frmSDKSample_Load selects.
            cmbBut.SelectedIndex = 3;
        }

        private void cmdPrint_Click(object sender, System.EventArgs e)
        {
            // The snapshot is taken before the print dialog opens, so the dialog itself does not
            // end up in the image.
            BuildFormImage();
            PrintDialog1.Document = PrintDoc1;
            if (PrintDialog1.ShowDialog() == DialogResult.OK)
            {
                PrintDoc1.Print();
            }
        }

        private void BuildFormImage()
        {
            Graphics myGraphics = this.CreateGraphics();
            System.Drawing.Size s = this.Size;
            // A print that was cancelled leaves the earlier image undrawn and undisposed.
            if (memImage != null) memImage.Dispose();
            // The bitmap uses the full window size, but the copy below covers only the client
            // rectangle from the client-area graphics, so the rest of the bitmap stays blank.
            memImage = new Bitmap(s.Width, s.Height, myGraphics);
            Graphics memoryGraphics = Graphics.FromImage(memImage);
            IntPtr myDC = myGraphics.GetHdc();
            IntPtr memoryDC = memoryGraphics.GetHdc();
            // 0x00CC0020 is the GDI SRCCOPY raster operation, a straight pixel copy from the
            // window into the bitmap.
            BitBlt(memoryDC, 0, 0, ClientRectangle.Width, ClientRectangle.Height, myDC, 0, 0, 0x00cc0020);
            // Both HDCs must be released before their Graphics objects are disposed or used again.
            myGraphics.ReleaseHdc(myDC);
            memoryGraphics.ReleaseHdc(memoryDC);
            memoryGraphics.Dispose();
            myGraphics.Dispose();
        }

        private void PrintDoc1_PrintPage(object sender, System.Drawing.Printing.PrintPageEventArgs e)
        {
            Graphics g = e.Graphics;
            // The snapshot is drawn unscaled at the page's top-left origin, and only one page is
            // produced.
            g.DrawImage(memImage, 0, 0);
            memImage.Dispose();
            e.HasMorePages = false;
        }

        private void cmdGetSignData_Click(object sender, System.EventArgs e)
        {
            if (VeldaTix1.IsSigned == 1) 
            {
                signData = VeldaTix1.GetSignData();

                MessageBox.Show(signData, "VeldaTix", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
            }
        }

        /// <summary>
        /// Open Sign reuses the flags stored by the last Start Sign rather than reading the
        /// checkboxes again.
        /// </summary>
        private void cmdOpenSign_Click(object sender, System.EventArgs e)
        {
            Color bordercolor = Color.Black;

            VeldaTix1.SetSignAppearanceOptionsEx(Convert.ToUInt32(ColorTranslator.ToOle(bordercolor)), chkSnameValue, chkDateValue, chkLogoValue, chkLocationValue, chkLabelsValue);

            //Open and display the signature block that has been created earlier.
            VeldaTix1.OpenSign(signData);
        }

        private void frmSDKSample_Load(object sender, System.EventArgs e)
        {
            cmbBut.SelectedIndex = 3;
            // This is set after the Designer has already laid out with Font scaling.
            AutoScaleMode = AutoScaleMode.Dpi;

            // The control is moved to 5 pixels below the hash box and lined up with its left edge,
            // whatever location the Designer gave it.
            VeldaTix1.Top = txtHashData.Bottom + 5;
            VeldaTix1.Left = txtHashData.Left;

            Rectangle screen = Screen.PrimaryScreen.WorkingArea;

            // Centers the window in the primary screen's working area; for example, a 1920x1040
            // area at (0,0) and a 648x412 window give the location (636, 314).
            this.Location = new Point(screen.Left + (screen.Width - this.Width) / 2, screen.Top + (screen.Height - this.Height) / 2);
         
        }

        private void cmdSaveImage_Click(object sender, System.EventArgs e)
        {
            if (VeldaTix1.IsSigned == 1) 
            {
                string sPath = Directory.GetCurrentDirectory();
                // The file is always named sample.jpg in the current working directory, which may
                // differ from the executable's folder.
                VeldaTix1.SaveToFile(sPath + "\\sample.jpg", 170, 110, eSign3.FILETYPE.FT_JPG);

                MessageBox.Show("Saved the signature image as " + sPath + "\\sample.jpg" + ".", "VeldaTix", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
            }
        }
    }
}
