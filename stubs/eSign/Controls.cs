// Stand-in for the capture ActiveX controls as the programs and documents use them: the eSign3
// capture control (AxeSign3.AxesCapture), the eSign control (eSign.eSignControl, AxeSign.AxeSignControl)
// and the signature field embedded in Word documents (eSign.eSignObj.1). They derive from Control,
// not AxHost, whose picture conversion Mono lacks, and keep OcxState for the designers.
using System;
using System.ComponentModel;
using System.Drawing.Imaging;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using eSignStandIn;

namespace eSign3
{
    public enum ButtonStyle { BT_OK = 0, BT_OK_CLEAR = 1, BT_OK_CANCEL = 2, BT_OK_CLEAR_CANCEL = 3, BT_NONE = 4, eSignCancel = 5 }

    public enum _CrossStatus { CS_NO = 0, CS_YES = 1 }

    public enum HashingStatus { NotModified = 0, Modified = 1, NotImplemented = 2 }

    public enum FILETYPE { FT_BMP = 0, FT_JPG = 1 }
}

namespace AxeSign3
{
    public class AxesCapture : SignatureCapture, ISupportInitialize
    {
        public AxHost.State OcxState { get; set; }

        public void BeginInit() { }
        public void EndInit() { }

        public void StartSign() => StartSign(eSign3.ButtonStyle.BT_OK_CLEAR_CANCEL, 0);

        /// <summary>Signs through the signing window; a signed image is left as Sign.bmp in the program's folder.</summary>
        public void StartSign(eSign3.ButtonStyle style, int flag)
        {
            if (Sign(style)) SaveImage(Application.StartupPath + "\\Sign.bmp", Width, Height, ImageFormat.Bmp);
        }

        /// <summary>Appearance as SetSignAppearanceOptionsEx; the last flag is for the device's own window.</summary>
        public void SetSignAppearanceOptions(uint Color, short Name, short Date, short Logo, short Location, short Labels, short Window)
            => SetSignAppearanceOptionsEx(Color, Name, Date, Logo, Location, Labels);

        public int VerifyContents() => Verify();

        public void SaveToFile(string Path, int Width, int Height, eSign3.FILETYPE Type)
            => SaveImage(Path, Width, Height, Type == eSign3.FILETYPE.FT_JPG ? ImageFormat.Jpeg : ImageFormat.Bmp);
    }
}

namespace eSign
{
    public enum _HashType { MD5_HASH = 0, SHA1_HASH = 1 }

    /// <summary>The signature manager that the Excel component keeps one instance of; it calls nothing on it.</summary>
    public class eSMan { }

    [ProgId("eSign.eSignControl")]
    public class eSignControl : SignatureCapture
    {
        public void StartSign() => Sign(eSign3.ButtonStyle.BT_OK_CLEAR_CANCEL);

        public int VerifyDocument() => Verify();

        public event EventHandler DblClick;

        protected override void OnDoubleClick(EventArgs e)
        {
            base.OnDoubleClick(e);
            DblClick?.Invoke(this, e);
        }

        /// <summary>The primary verb (a double-click in the document) signs an unsigned control and verifies a signed one.</summary>
        public void DoVerb(int verb)
        {
            if (verb != 0) return;
            if (IsSigned == 0) { StartSign(); return; }
            string[] results = { "The content has not changed since it was signed.", "The content has changed since it was signed.", "Hashing was not implemented." };
            MessageBox.Show(results[VerifyDocument()], "VeldaTix");
        }
    }

    [ProgId("eSign.eSignObj.1")]
    public class eSignObj : eSignControl { }
}

namespace AxeSign
{
    public class AxeSignControl : eSign.eSignControl, ISupportInitialize
    {
        public AxHost.State OcxState { get; set; }

        public void BeginInit() { }
        public void EndInit() { }
    }
}
