namespace esSDKSample
{
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;

	public partial class frmSDKSample : System.Windows.Forms.Form
	{
		
		#region Windows Form Designer generated code

		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if (components != null) 
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}
		
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmSDKSample));
            this.lblSignerName = new System.Windows.Forms.Label();
            this.txtSignerName = new System.Windows.Forms.TextBox();
            this.lblOrgUnit = new System.Windows.Forms.Label();
            this.txtOrgUnit = new System.Windows.Forms.TextBox();
            this.lblOrg = new System.Windows.Forms.Label();
            this.txtOrg = new System.Windows.Forms.TextBox();
            this.lblCity = new System.Windows.Forms.Label();
            this.txtCity = new System.Windows.Forms.TextBox();
            this.lblState = new System.Windows.Forms.Label();
            this.txtState = new System.Windows.Forms.TextBox();
            this.lblCountry = new System.Windows.Forms.Label();
            this.txtCountry = new System.Windows.Forms.TextBox();
            this.lbleMail = new System.Windows.Forms.Label();
            this.txteMail = new System.Windows.Forms.TextBox();
            this.lblLocation = new System.Windows.Forms.Label();
            this.txtLocation = new System.Windows.Forms.TextBox();
            this.lblHashData = new System.Windows.Forms.Label();
            this.txtHashData = new System.Windows.Forms.TextBox();
            this.lblSignature = new System.Windows.Forms.Label();
            this.VeldaTix1 = new AxeSign3.AxesCapture();
            this.cmbBut = new System.Windows.Forms.ComboBox();
            this.lblBtnStyle = new System.Windows.Forms.Label();
            this.cmdVerifyDocument = new System.Windows.Forms.Button();
            this.cmdStartSign = new System.Windows.Forms.Button();
            this.cmdGetSignDetails = new System.Windows.Forms.Button();
            this.cmdSaveImage = new System.Windows.Forms.Button();
            this.cmdOpenSign = new System.Windows.Forms.Button();
            this.cmdGetSignData = new System.Windows.Forms.Button();
            this.cmdPrint = new System.Windows.Forms.Button();
            this.cmdSignerDetails = new System.Windows.Forms.Button();
            this.GroupBox1 = new System.Windows.Forms.GroupBox();
            this.chkLocation = new System.Windows.Forms.CheckBox();
            this.chkDate = new System.Windows.Forms.CheckBox();
            this.chkLabels = new System.Windows.Forms.CheckBox();
            this.chkLogo = new System.Windows.Forms.CheckBox();
            this.chkCross = new System.Windows.Forms.CheckBox();
            this.chkName = new System.Windows.Forms.CheckBox();
            this.cmdClearAll = new System.Windows.Forms.Button();
            this.PrintDialog1 = new System.Windows.Forms.PrintDialog();
            this.PrintDoc1 = new System.Drawing.Printing.PrintDocument();
            this.CDialog = new System.Windows.Forms.ColorDialog();
            ((System.ComponentModel.ISupportInitialize)(this.VeldaTix1)).BeginInit();
            this.GroupBox1.SuspendLayout();
            this.SuspendLayout();
            // 
            // lblSignerName
            // 
            this.lblSignerName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblSignerName.Location = new System.Drawing.Point(45, 20);
            this.lblSignerName.Name = "lblSignerName";
            this.lblSignerName.Size = new System.Drawing.Size(80, 16);
            this.lblSignerName.TabIndex = 41;
            this.lblSignerName.Text = "Signer Name:";
            // 
            // txtSignerName
            // 
            this.txtSignerName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtSignerName.Location = new System.Drawing.Point(120, 17);
            this.txtSignerName.Name = "txtSignerName";
            this.txtSignerName.Size = new System.Drawing.Size(152, 20);
            this.txtSignerName.TabIndex = 42;
            // 
            // lblOrgUnit
            // 
            this.lblOrgUnit.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblOrgUnit.Location = new System.Drawing.Point(45, 42);
            this.lblOrgUnit.Name = "lblOrgUnit";
            this.lblOrgUnit.Size = new System.Drawing.Size(80, 16);
            this.lblOrgUnit.TabIndex = 43;
            this.lblOrgUnit.Text = "Org. Unit:";
            // 
            // txtOrgUnit
            // 
            this.txtOrgUnit.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtOrgUnit.Location = new System.Drawing.Point(120, 40);
            this.txtOrgUnit.Name = "txtOrgUnit";
            this.txtOrgUnit.Size = new System.Drawing.Size(152, 20);
            this.txtOrgUnit.TabIndex = 44;
            // 
            // lblOrg
            // 
            this.lblOrg.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblOrg.Location = new System.Drawing.Point(45, 63);
            this.lblOrg.Name = "lblOrg";
            this.lblOrg.Size = new System.Drawing.Size(80, 16);
            this.lblOrg.TabIndex = 45;
            this.lblOrg.Text = "Org:";
            // 
            // txtOrg
            // 
            this.txtOrg.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtOrg.Location = new System.Drawing.Point(120, 64);
            this.txtOrg.Name = "txtOrg";
            this.txtOrg.Size = new System.Drawing.Size(152, 21);
            this.txtOrg.TabIndex = 46;
            // 
            // lblCity
            // 
            this.lblCity.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblCity.Location = new System.Drawing.Point(45, 87);
            this.lblCity.Name = "lblCity";
            this.lblCity.Size = new System.Drawing.Size(80, 16);
            this.lblCity.TabIndex = 47;
            this.lblCity.Text = "City:";
            // 
            // txtCity
            // 
            this.txtCity.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtCity.Location = new System.Drawing.Point(120, 88);
            this.txtCity.Name = "txtCity";
            this.txtCity.Size = new System.Drawing.Size(152, 21);
            this.txtCity.TabIndex = 48;
            // 
            // lblState
            // 
            this.lblState.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblState.Location = new System.Drawing.Point(45, 113);
            this.lblState.Name = "lblState";
            this.lblState.Size = new System.Drawing.Size(80, 16);
            this.lblState.TabIndex = 49;
            this.lblState.Text = "State:";
            // 
            // txtState
            // 
            this.txtState.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtState.Location = new System.Drawing.Point(120, 113);
            this.txtState.Name = "txtState";
            this.txtState.Size = new System.Drawing.Size(152, 21);
            this.txtState.TabIndex = 50;
            // 
            // lblCountry
            // 
            this.lblCountry.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblCountry.Location = new System.Drawing.Point(45, 140);
            this.lblCountry.Name = "lblCountry";
            this.lblCountry.Size = new System.Drawing.Size(80, 16);
            this.lblCountry.TabIndex = 51;
            this.lblCountry.Text = "Country:";
            // 
            // txtCountry
            // 
            this.txtCountry.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtCountry.Location = new System.Drawing.Point(120, 138);
            this.txtCountry.Name = "txtCountry";
            this.txtCountry.Size = new System.Drawing.Size(152, 21);
            this.txtCountry.TabIndex = 52;
            // 
            // lbleMail
            // 
            this.lbleMail.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lbleMail.Location = new System.Drawing.Point(45, 165);
            this.lbleMail.Name = "lbleMail";
            this.lbleMail.Size = new System.Drawing.Size(80, 16);
            this.lbleMail.TabIndex = 53;
            this.lbleMail.Text = "eMail";
            // 
            // txteMail
            // 
            this.txteMail.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txteMail.Location = new System.Drawing.Point(120, 163);
            this.txteMail.Name = "txteMail";
            this.txteMail.Size = new System.Drawing.Size(152, 21);
            this.txteMail.TabIndex = 54;
            // 
            // lblLocation
            // 
            this.lblLocation.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblLocation.Location = new System.Drawing.Point(45, 189);
            this.lblLocation.Name = "lblLocation";
            this.lblLocation.Size = new System.Drawing.Size(80, 16);
            this.lblLocation.TabIndex = 55;
            this.lblLocation.Text = "Location:";
            // 
            // txtLocation
            // 
            this.txtLocation.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtLocation.Location = new System.Drawing.Point(120, 188);
            this.txtLocation.Name = "txtLocation";
            this.txtLocation.Size = new System.Drawing.Size(152, 21);
            this.txtLocation.TabIndex = 56;
            // 
            // lblHashData
            // 
            this.lblHashData.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblHashData.Location = new System.Drawing.Point(45, 237);
            this.lblHashData.Name = "lblHashData";
            this.lblHashData.Size = new System.Drawing.Size(64, 21);
            this.lblHashData.TabIndex = 59;
            this.lblHashData.Text = "Hash Data:";
            // 
            // txtHashData
            // 
            this.txtHashData.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtHashData.Location = new System.Drawing.Point(120, 237);
            this.txtHashData.Name = "txtHashData";
            this.txtHashData.Size = new System.Drawing.Size(152, 21);
            this.txtHashData.TabIndex = 60;
            // 
            // lblSignature
            // 
            this.lblSignature.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblSignature.Location = new System.Drawing.Point(45, 276);
            this.lblSignature.Name = "lblSignature";
            this.lblSignature.Size = new System.Drawing.Size(64, 16);
            this.lblSignature.TabIndex = 61;
            this.lblSignature.Text = "Signature:";
            // 
            // VeldaTix1
            // 
            this.VeldaTix1.Enabled = true;
            this.VeldaTix1.Location = new System.Drawing.Point(120, 267);
            this.VeldaTix1.Name = "VeldaTix1";
            this.VeldaTix1.OcxState = ((System.Windows.Forms.AxHost.State)(resources.GetObject("VeldaTix1.OcxState")));
            this.VeldaTix1.Size = new System.Drawing.Size(160, 81);
            this.VeldaTix1.TabIndex = 75;
            // 
            // cmbBut
            // 
            this.cmbBut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbBut.Items.AddRange(new object[] {
            "BT_OK",
            "BT_OK_CLEAR",
            "BT_OK_CANCEL",
            "BT_OK_CLEAR_CANCEL",
            "BT_NONE"});
            this.cmbBut.Location = new System.Drawing.Point(416, 149);
            this.cmbBut.Name = "cmbBut";
            this.cmbBut.Size = new System.Drawing.Size(152, 21);
            this.cmbBut.TabIndex = 77;
            // 
            // lblBtnStyle
            // 
            this.lblBtnStyle.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblBtnStyle.Location = new System.Drawing.Point(325, 154);
            this.lblBtnStyle.Name = "lblBtnStyle";
            this.lblBtnStyle.Size = new System.Drawing.Size(72, 16);
            this.lblBtnStyle.TabIndex = 87;
            this.lblBtnStyle.Text = "Button Style:";
            // 
            // cmdVerifyDocument
            // 
            this.cmdVerifyDocument.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cmdVerifyDocument.Location = new System.Drawing.Point(320, 292);
            this.cmdVerifyDocument.Name = "cmdVerifyDocument";
            this.cmdVerifyDocument.Size = new System.Drawing.Size(136, 22);
            this.cmdVerifyDocument.TabIndex = 84;
            this.cmdVerifyDocument.Text = "Verify Document";
            this.cmdVerifyDocument.Click += new System.EventHandler(this.cmdVerifyDocument_Click);
            // 
            // cmdStartSign
            // 
            this.cmdStartSign.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cmdStartSign.Location = new System.Drawing.Point(464, 196);
            this.cmdStartSign.Name = "cmdStartSign";
            this.cmdStartSign.Size = new System.Drawing.Size(136, 22);
            this.cmdStartSign.TabIndex = 79;
            this.cmdStartSign.Text = "Start Sign";
            this.cmdStartSign.Click += new System.EventHandler(this.cmdStartSign_Click);
            // 
            // cmdGetSignDetails
            // 
            this.cmdGetSignDetails.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cmdGetSignDetails.Location = new System.Drawing.Point(464, 260);
            this.cmdGetSignDetails.Name = "cmdGetSignDetails";
            this.cmdGetSignDetails.Size = new System.Drawing.Size(136, 22);
            this.cmdGetSignDetails.TabIndex = 83;
            this.cmdGetSignDetails.Text = "Get Sign Details";
            this.cmdGetSignDetails.Click += new System.EventHandler(this.cmdGetSignDetails_Click);
            // 
            // cmdSaveImage
            // 
            this.cmdSaveImage.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cmdSaveImage.Location = new System.Drawing.Point(464, 292);
            this.cmdSaveImage.Name = "cmdSaveImage";
            this.cmdSaveImage.Size = new System.Drawing.Size(136, 22);
            this.cmdSaveImage.TabIndex = 85;
            this.cmdSaveImage.Text = "Save Signature Image";
            this.cmdSaveImage.Click += new System.EventHandler(this.cmdSaveImage_Click);
            // 
            // cmdOpenSign
            // 
            this.cmdOpenSign.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cmdOpenSign.Location = new System.Drawing.Point(320, 260);
            this.cmdOpenSign.Name = "cmdOpenSign";
            this.cmdOpenSign.Size = new System.Drawing.Size(136, 22);
            this.cmdOpenSign.TabIndex = 82;
            this.cmdOpenSign.Text = "Open Sign";
            this.cmdOpenSign.Click += new System.EventHandler(this.cmdOpenSign_Click);
            // 
            // cmdGetSignData
            // 
            this.cmdGetSignData.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cmdGetSignData.Location = new System.Drawing.Point(320, 228);
            this.cmdGetSignData.Name = "cmdGetSignData";
            this.cmdGetSignData.Size = new System.Drawing.Size(136, 22);
            this.cmdGetSignData.TabIndex = 80;
            this.cmdGetSignData.Text = "Get Sign Data";
            this.cmdGetSignData.Click += new System.EventHandler(this.cmdGetSignData_Click);
            // 
            // cmdPrint
            // 
            this.cmdPrint.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cmdPrint.Location = new System.Drawing.Point(320, 324);
            this.cmdPrint.Name = "cmdPrint";
            this.cmdPrint.Size = new System.Drawing.Size(136, 22);
            this.cmdPrint.TabIndex = 86;
            this.cmdPrint.Text = "Print";
            this.cmdPrint.Click += new System.EventHandler(this.cmdPrint_Click);
            // 
            // cmdSignerDetails
            // 
            this.cmdSignerDetails.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cmdSignerDetails.Location = new System.Drawing.Point(320, 196);
            this.cmdSignerDetails.Name = "cmdSignerDetails";
            this.cmdSignerDetails.Size = new System.Drawing.Size(136, 22);
            this.cmdSignerDetails.TabIndex = 78;
            this.cmdSignerDetails.Text = "Set Signer Details";
            this.cmdSignerDetails.Click += new System.EventHandler(this.cmdSignerDetails_Click);
            // 
            // GroupBox1
            // 
            this.GroupBox1.Controls.Add(this.chkLocation);
            this.GroupBox1.Controls.Add(this.chkDate);
            this.GroupBox1.Controls.Add(this.chkLabels);
            this.GroupBox1.Controls.Add(this.chkLogo);
            this.GroupBox1.Controls.Add(this.chkCross);
            this.GroupBox1.Controls.Add(this.chkName);
            this.GroupBox1.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.GroupBox1.Location = new System.Drawing.Point(312, 12);
            this.GroupBox1.Name = "GroupBox1";
            this.GroupBox1.Size = new System.Drawing.Size(288, 120);
            this.GroupBox1.TabIndex = 76;
            this.GroupBox1.TabStop = false;
            this.GroupBox1.Text = "Show with Signature";
            // 
            // chkLocation
            // 
            this.chkLocation.Location = new System.Drawing.Point(104, 48);
            this.chkLocation.Name = "chkLocation";
            this.chkLocation.Size = new System.Drawing.Size(72, 24);
            this.chkLocation.TabIndex = 14;
            this.chkLocation.Text = "Location";
            // 
            // chkDate
            // 
            this.chkDate.Checked = true;
            this.chkDate.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkDate.Location = new System.Drawing.Point(104, 16);
            this.chkDate.Name = "chkDate";
            this.chkDate.Size = new System.Drawing.Size(56, 24);
            this.chkDate.TabIndex = 11;
            this.chkDate.Text = "Date";
            // 
            // chkLabels
            // 
            this.chkLabels.Location = new System.Drawing.Point(192, 16);
            this.chkLabels.Name = "chkLabels";
            this.chkLabels.Size = new System.Drawing.Size(64, 24);
            this.chkLabels.TabIndex = 12;
            this.chkLabels.Text = "Labels";
            // 
            // chkLogo
            // 
            this.chkLogo.Checked = true;
            this.chkLogo.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkLogo.Location = new System.Drawing.Point(16, 48);
            this.chkLogo.Name = "chkLogo";
            this.chkLogo.Size = new System.Drawing.Size(56, 24);
            this.chkLogo.TabIndex = 13;
            this.chkLogo.Text = "Logo";
            // 
            // chkCross
            // 
            this.chkCross.Checked = true;
            this.chkCross.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkCross.Location = new System.Drawing.Point(16, 80);
            this.chkCross.Name = "chkCross";
            this.chkCross.Size = new System.Drawing.Size(176, 24);
            this.chkCross.TabIndex = 16;
            this.chkCross.Text = "Cross when contents modified";
            // 
            // chkName
            // 
            this.chkName.Location = new System.Drawing.Point(16, 16);
            this.chkName.Name = "chkName";
            this.chkName.Size = new System.Drawing.Size(56, 24);
            this.chkName.TabIndex = 10;
            this.chkName.Text = "Name";
            // 
            // cmdClearAll
            // 
            this.cmdClearAll.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cmdClearAll.Location = new System.Drawing.Point(464, 228);
            this.cmdClearAll.Name = "cmdClearAll";
            this.cmdClearAll.Size = new System.Drawing.Size(136, 22);
            this.cmdClearAll.TabIndex = 81;
            this.cmdClearAll.Text = "Clear All";
            this.cmdClearAll.Click += new System.EventHandler(this.cmdClearAll_Click);
            // 
            // PrintDoc1
            // 
            this.PrintDoc1.PrintPage += new System.Drawing.Printing.PrintPageEventHandler(this.PrintDoc1_PrintPage);
            // 
            // frmSDKSample
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(632, 373);
            this.Controls.Add(this.cmbBut);
            this.Controls.Add(this.lblBtnStyle);
            this.Controls.Add(this.cmdVerifyDocument);
            this.Controls.Add(this.cmdStartSign);
            this.Controls.Add(this.cmdGetSignDetails);
            this.Controls.Add(this.cmdSaveImage);
            this.Controls.Add(this.cmdOpenSign);
            this.Controls.Add(this.cmdGetSignData);
            this.Controls.Add(this.cmdPrint);
            this.Controls.Add(this.cmdSignerDetails);
            this.Controls.Add(this.GroupBox1);
            this.Controls.Add(this.cmdClearAll);
            this.Controls.Add(this.VeldaTix1);
            this.Controls.Add(this.lblSignature);
            this.Controls.Add(this.txtHashData);
            this.Controls.Add(this.lblHashData);
            this.Controls.Add(this.txtLocation);
            this.Controls.Add(this.lblLocation);
            this.Controls.Add(this.txteMail);
            this.Controls.Add(this.lbleMail);
            this.Controls.Add(this.txtCountry);
            this.Controls.Add(this.lblCountry);
            this.Controls.Add(this.txtState);
            this.Controls.Add(this.lblState);
            this.Controls.Add(this.txtCity);
            this.Controls.Add(this.lblCity);
            this.Controls.Add(this.txtOrg);
            this.Controls.Add(this.lblOrg);
            this.Controls.Add(this.txtOrgUnit);
            this.Controls.Add(this.lblOrgUnit);
            this.Controls.Add(this.txtSignerName);
            this.Controls.Add(this.lblSignerName);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmSDKSample";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "VeldaTix Capture SDK (ActiveX) Sample ";
            this.Load += new System.EventHandler(this.frmSDKSample_Load);
            ((System.ComponentModel.ISupportInitialize)(this.VeldaTix1)).EndInit();
            this.GroupBox1.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();

		}
		#endregion
	}
}
