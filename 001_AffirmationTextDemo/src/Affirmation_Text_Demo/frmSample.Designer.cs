namespace Affirmation_Text_Demo
{
    partial class frmSample
    {
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmSample));
            this.lblText = new System.Windows.Forms.Label();
            this.txtDisplayText = new System.Windows.Forms.TextBox();
            this.lblSignature = new System.Windows.Forms.Label();
            this.lblFontSize = new System.Windows.Forms.Label();
            this.rdoSmall = new System.Windows.Forms.RadioButton();
            this.rdoMedium = new System.Windows.Forms.RadioButton();
            this.btnStart = new System.Windows.Forms.Button();
            this.pad1 = new AxEPADINKCTRLLib.AxPad();
            this.esCapture1 = new AxeSign3.AxesCapture();
            ((System.ComponentModel.ISupportInitialize)(this.pad1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.esCapture1)).BeginInit();
            this.SuspendLayout();
            // 
            // lblText
            // 
            this.lblText.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblText.Location = new System.Drawing.Point(12, 16);
            this.lblText.Name = "lblText";
            this.lblText.Size = new System.Drawing.Size(248, 23);
            this.lblText.TabIndex = 2;
            this.lblText.Text = "Text to Display on ePad Ink device:";
            // 
            // txtDisplayText
            // 
            this.txtDisplayText.BackColor = System.Drawing.Color.White;
            this.txtDisplayText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txtDisplayText.Enabled = false;
            this.txtDisplayText.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.5F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtDisplayText.Location = new System.Drawing.Point(12, 42);
            this.txtDisplayText.Multiline = true;
            this.txtDisplayText.Name = "txtDisplayText";
            this.txtDisplayText.Size = new System.Drawing.Size(608, 198);
            this.txtDisplayText.TabIndex = 3;
            this.txtDisplayText.Text = resources.GetString("txtDisplayText.Text");
            // 
            // lblSignature
            // 
            this.lblSignature.Location = new System.Drawing.Point(12, 333);
            this.lblSignature.Name = "lblSignature";
            this.lblSignature.Size = new System.Drawing.Size(64, 23);
            this.lblSignature.TabIndex = 4;
            this.lblSignature.Text = "Signature :";
            // 
            // lblFontSize
            // 
            this.lblFontSize.Location = new System.Drawing.Point(12, 257);
            this.lblFontSize.Name = "lblFontSize";
            this.lblFontSize.Size = new System.Drawing.Size(64, 23);
            this.lblFontSize.TabIndex = 5;
            this.lblFontSize.Text = "Font Size:";
            // 
            // rdoSmall
            // 
            this.rdoSmall.AutoSize = true;
            this.rdoSmall.Checked = true;
            this.rdoSmall.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.rdoSmall.Location = new System.Drawing.Point(112, 255);
            this.rdoSmall.Name = "rdoSmall";
            this.rdoSmall.Size = new System.Drawing.Size(49, 17);
            this.rdoSmall.TabIndex = 7;
            this.rdoSmall.TabStop = true;
            this.rdoSmall.Text = "Small";
            this.rdoSmall.UseVisualStyleBackColor = true;
            // 
            // rdoMedium
            // 
            this.rdoMedium.AutoSize = true;
            this.rdoMedium.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.rdoMedium.Location = new System.Drawing.Point(188, 255);
            this.rdoMedium.Name = "rdoMedium";
            this.rdoMedium.Size = new System.Drawing.Size(51, 17);
            this.rdoMedium.TabIndex = 8;
            this.rdoMedium.Text = "Large";
            this.rdoMedium.UseVisualStyleBackColor = true;
            // 
            // btnStart
            // 
            this.btnStart.Location = new System.Drawing.Point(497, 324);
            this.btnStart.Name = "btnStart";
            this.btnStart.Size = new System.Drawing.Size(126, 23);
            this.btnStart.TabIndex = 1;
            this.btnStart.Text = "&Start the Demo";
            this.btnStart.UseVisualStyleBackColor = true;
            this.btnStart.Click += new System.EventHandler(this.btnStart_Click);
            // 
            // pad1
            // 
            this.pad1.Enabled = true;
            this.pad1.Location = new System.Drawing.Point(71, 324);
            this.pad1.Name = "pad1";
            this.pad1.OcxState = ((System.Windows.Forms.AxHost.State)(resources.GetObject("pad1.OcxState")));
            this.pad1.Size = new System.Drawing.Size(40, 40);
            this.pad1.TabIndex = 10;
            this.pad1.Visible = false;
            this.pad1.OnHandleData += new AxEPADINKCTRLLib._IPadEvents_OnHandleDataEventHandler(this.Pad1_OnHandleData);
            // 
            // esCapture1
            // 
            this.esCapture1.Enabled = true;
            this.esCapture1.Location = new System.Drawing.Point(112, 294);
            this.esCapture1.Name = "esCapture1";
            this.esCapture1.OcxState = ((System.Windows.Forms.AxHost.State)(resources.GetObject("esCapture1.OcxState")));
            this.esCapture1.Size = new System.Drawing.Size(190, 96);
            this.esCapture1.TabIndex = 6;
            // 
            // frmSample
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(651, 402);
            this.Controls.Add(this.pad1);
            this.Controls.Add(this.esCapture1);
            this.Controls.Add(this.btnStart);
            this.Controls.Add(this.rdoMedium);
            this.Controls.Add(this.rdoSmall);
            this.Controls.Add(this.lblFontSize);
            this.Controls.Add(this.lblSignature);
            this.Controls.Add(this.txtDisplayText);
            this.Controls.Add(this.lblText);
            this.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Location = new System.Drawing.Point(48, 336);
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmSample";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "ePadInk SDK - Affirmation Text Demo";
            this.TopMost = true;
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmSample_FormClosing);
            this.Load += new System.EventHandler(this.frmSample_Load);
            ((System.ComponentModel.ISupportInitialize)(this.pad1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.esCapture1)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }
    }
}
