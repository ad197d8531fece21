// Stand-in for the signature capture ActiveX controls (eSign3 esCapture and the eSign control),
// which are not to be had here. This is their shared working part: signing through a modal
// window with ink from the mouse, signer details, the appearance of the signed control, a digest
// of the hash data (or of the document it is embedded in) and its verification, and the signature
// as text.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Security.Cryptography;
using System.Text;
using System.Windows.Forms;

namespace eSignStandIn
{
    public abstract class SignatureCapture : Control
    {
        const string SignedBy = "Signed by: ", DateLabel = "Date: ", LocationLabel = "Location: ";

        readonly string[] details = Enumerable.Repeat("", 8).ToArray();
        List<Point[]> strokes = new List<Point[]>();
        Size inkArea = SignDialog.InkSize;
        DateTime signedAt;
        byte[] digest;
        bool crossed;
        Color color = Color.Black;
        bool showName, showDate, showLogo, showLocation, showLabels;
        string backgroundImage;
        object document;
        string host;

        protected SignatureCapture()
        {
            BackColor = Color.White;
            SetStyle(ControlStyles.ResizeRedraw | ControlStyles.OptimizedDoubleBuffer, true);
        }

        public string HashData { get; set; } = "";
        public eSign._HashType HashType { get; set; }
        public eSign3._CrossStatus Cross { get; set; }
        public bool ShowSignerName { get; set; }
        public string SignDlgCaption { get; set; } = "Sign";
        string tagData = "", appId = "";

        /// <summary>Texts kept for the document that embeds the control; as a COM string, Nothing is empty.</summary>
        public string TagData { get => tagData; set => tagData = value ?? ""; }
        public string AppID { get => appId; set => appId = value ?? ""; }

        /// <summary>The document's identifier that the host's component gave at signing.</summary>
        public string DocID { get; private set; } = "";

        public int IsSigned { get; private set; }

        /// <summary>Embeds the control in a document; its digest then comes from the host's component.</summary>
        public void SetSite(object document, string host)
        {
            this.document = document;
            this.host = host;
        }

        /// <summary>Stores the signer's details; a blank signer name gives 1 and stores nothing.</summary>
        public short SetSignerDetailsEx(string SignerName, string OrganizationUnit, string Organization, string City,
            string State, string Country, string eMail, string Location)
        {
            if (string.IsNullOrWhiteSpace(SignerName)) return 1;
            string[] values = { SignerName, OrganizationUnit, Organization, City, State, Country, eMail, Location };
            for (int i = 0; i < values.Length; i++) details[i] = values[i] ?? "";
            Invalidate();
            return 0;
        }

        public void GetSignerDetailsEx(ref string SignerName, ref string OrganizationUnit, ref string Organization, ref string City,
            ref string State, ref string Country, ref string eMail, ref string Location)
        {
            SignerName = details[0]; OrganizationUnit = details[1]; Organization = details[2]; City = details[3];
            State = details[4]; Country = details[5]; eMail = details[6]; Location = details[7];
        }

        /// <summary>Colour (an OLE colour) of the ink and border, and which lines show under the ink; nonzero shows.</summary>
        public void SetSignAppearanceOptionsEx(uint Color, short Name, short Date, short Logo, short Location, short Labels)
        {
            color = ColorTranslator.FromOle((int)Color);
            showName = Name != 0; showDate = Date != 0; showLogo = Logo != 0; showLocation = Location != 0; showLabels = Labels != 0;
            Invalidate();
        }

        /// <summary>A bitmap drawn behind the ink in the signing window.</summary>
        public void SetBkImage(string Path, int Left, int Top, int Width, int Height)
        {
            backgroundImage = Path;
        }

        public void ClearSign()
        {
            strokes = new List<Point[]>();
            for (int i = 0; i < details.Length; i++) details[i] = "";
            digest = null;
            crossed = false;
            DocID = "";
            IsSigned = 0;
            Invalidate();
        }

        /// <summary>Opens the signing window; OK with ink signs the control. Gives True when it did.</summary>
        protected bool Sign(eSign3.ButtonStyle style)
        {
            List<Point[]> ink;
            using (var dialog = new SignDialog(SignDlgCaption, style, LoadBackground(), ShowSignerName ? details[0] : null))
            {
                if (dialog.ShowDialog(FindForm()) != DialogResult.OK) return false;
                ink = dialog.Strokes;
            }
            strokes = ink;
            inkArea = SignDialog.InkSize;
            signedAt = DateTime.Now;
            digest = ComputeDigest();
            crossed = false;
            IsSigned = 1;
            Invalidate();
            return true;
        }

        /// <summary>0: the content is as it was signed; 1: it changed (crossed out where Cross says so); 2: no digest was kept.</summary>
        protected int Verify()
        {
            if (IsSigned == 0 || digest == null) return 2;
            byte[] now = ComputeDigest();
            bool unchanged = now != null && now.SequenceEqual(digest);
            crossed = !unchanged && Cross == eSign3._CrossStatus.CS_YES;
            Invalidate();
            return unchanged ? 0 : 1;
        }

        byte[] ComputeDigest()
        {
            if (document != null) return DocumentDigest.Take(document, host, TagData, id => DocID = id);
            if (string.IsNullOrEmpty(HashData)) return null;
            using (HashAlgorithm algorithm = HashType == eSign._HashType.SHA1_HASH ? (HashAlgorithm)SHA1.Create() : MD5.Create())
                return algorithm.ComputeHash(Encoding.Unicode.GetBytes(HashData));
        }

        Image LoadBackground()
        {
            if (string.IsNullOrEmpty(backgroundImage)) return null;
            string path = File.Exists(backgroundImage) ? backgroundImage : backgroundImage.Replace('\\', '/');
            return File.Exists(path) ? Image.FromFile(path) : null;
        }

        /// <summary>The whole signature as text: details, time, digest, options and ink.</summary>
        public string GetSignData()
        {
            var text = new StringBuilder();
            text.AppendLine(string.Join("\t", details.Select(Escape)));
            text.AppendLine(string.Join("\t", signedAt.ToString("o"), digest == null ? "" : Convert.ToBase64String(digest), (int)HashType,
                Escape(TagData), Escape(AppID), Escape(DocID), inkArea.Width, inkArea.Height));
            foreach (Point[] stroke in strokes)
                text.AppendLine(string.Join(" ", stroke.Select(p => p.X + "," + p.Y)));
            return Convert.ToBase64String(Encoding.UTF8.GetBytes(text.ToString()));
        }

        /// <summary>Shows a signature that GetSignData gave; empty data leaves the control empty.</summary>
        public void OpenSign(string SignData)
        {
            ClearSign();
            if (string.IsNullOrEmpty(SignData)) return;
            string[] lines = Encoding.UTF8.GetString(Convert.FromBase64String(SignData)).Split(new[] { Environment.NewLine }, StringSplitOptions.RemoveEmptyEntries);
            string[] values = lines[0].Split('\t'), state = lines[1].Split('\t');
            for (int i = 0; i < details.Length; i++) details[i] = Unescape(values[i]);
            signedAt = DateTime.Parse(state[0], CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind);
            digest = state[1] == "" ? null : Convert.FromBase64String(state[1]);
            HashType = (eSign._HashType)int.Parse(state[2]);
            TagData = Unescape(state[3]);
            AppID = Unescape(state[4]);
            DocID = Unescape(state[5]);
            inkArea = new Size(int.Parse(state[6]), int.Parse(state[7]));
            strokes = lines.Skip(2).Select(l => l.Split(' ').Select(p => p.Split(',')).Select(p => new Point(int.Parse(p[0]), int.Parse(p[1]))).ToArray()).ToList();
            IsSigned = 1;
            Invalidate();
        }

        static string Escape(string s) => (s ?? "").Replace("\\", "\\\\").Replace("\t", "\\t").Replace("\r", "\\r").Replace("\n", "\\n");

        static string Unescape(string s)
        {
            var text = new StringBuilder();
            for (int i = 0; i < s.Length; i++)
            {
                if (s[i] != '\\' || i + 1 == s.Length) { text.Append(s[i]); continue; }
                char c = s[++i];
                text.Append(c == 't' ? '\t' : c == 'r' ? '\r' : c == 'n' ? '\n' : c);
            }
            return text.ToString();
        }

        /// <summary>Writes the signed control's image, width by height, at exactly the path given.</summary>
        protected void SaveImage(string path, int width, int height, ImageFormat format)
        {
            using (var bitmap = new Bitmap(width, height))
            {
                using (Graphics g = Graphics.FromImage(bitmap))
                {
                    g.Clear(Color.White);
                    Render(g, new Rectangle(0, 0, width, height));
                }
                bitmap.Save(path, format);
            }
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            Render(e.Graphics, ClientRectangle);
        }

        void Render(Graphics g, Rectangle bounds)
        {
            g.SmoothingMode = SmoothingMode.AntiAlias;
            using (var pen = new Pen(color))
                g.DrawRectangle(pen, bounds.X, bounds.Y, bounds.Width - 1, bounds.Height - 1);
            if (IsSigned == 0) return;

            var lines = new List<string>();
            if (showName || ShowSignerName) lines.Add((showLabels ? SignedBy : "") + details[0]);
            if (showDate) lines.Add((showLabels ? DateLabel : "") + signedAt.ToString("g", CultureInfo.CurrentCulture));
            if (showLocation) lines.Add((showLabels ? LocationLabel : "") + details[7]);

            using (var font = new Font(FontFamily.GenericSansSerif, 7f))
            {
                int textHeight = lines.Count * font.Height;
                var ink = new Rectangle(bounds.X + 3, bounds.Y + 3, bounds.Width - 6, Math.Max(bounds.Height - 6 - textHeight, 8));
                float scale = Math.Min(ink.Width / (float)inkArea.Width, ink.Height / (float)inkArea.Height);
                using (var pen = new Pen(color, 2f))
                    foreach (Point[] stroke in strokes.Where(s => s.Length > 1))
                        g.DrawLines(pen, stroke.Select(p => new PointF(ink.X + p.X * scale, ink.Y + p.Y * scale)).ToArray());
                for (int i = 0; i < lines.Count; i++)
                    g.DrawString(lines[i], font, Brushes.Black, bounds.X + 3, ink.Bottom + i * font.Height);
                if (showLogo)
                    using (var logo = new Font(FontFamily.GenericSerif, 8f, FontStyle.Italic | FontStyle.Bold))
                        g.DrawString("eSign", logo, Brushes.SteelBlue, bounds.Right - g.MeasureString("eSign", logo).Width - 3, bounds.Y + 3);
            }
            if (crossed)
                using (var pen = new Pen(Color.Red, 2f))
                {
                    g.DrawLine(pen, bounds.Left, bounds.Top, bounds.Right, bounds.Bottom);
                    g.DrawLine(pen, bounds.Left, bounds.Bottom, bounds.Right, bounds.Top);
                }
        }
    }

    /// <summary>The modal signing window: the ink pad, and the buttons that the button style names.</summary>
    public class SignDialog : Form
    {
        public static readonly Size InkSize = new Size(320, 200);

        readonly InkPad pad;

        public SignDialog(string caption, eSign3.ButtonStyle style, Image background, string signerName)
        {
            Text = caption;
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = MinimizeBox = ShowInTaskbar = false;
            StartPosition = FormStartPosition.CenterParent;
            ClientSize = new Size(InkSize.Width + 20, InkSize.Height + 70);
            pad = new InkPad { Location = new Point(10, 10), Size = InkSize, BackgroundImage = background, BackgroundImageLayout = ImageLayout.Stretch };
            Controls.Add(pad);
            if (signerName != null)
                Controls.Add(new Label { Text = signerName, Location = new Point(10, InkSize.Height + 12), AutoSize = true });

            var buttons = new List<Button>();
            bool ok = style != eSign3.ButtonStyle.BT_NONE;
            bool clear = style == eSign3.ButtonStyle.BT_OK_CLEAR || style == eSign3.ButtonStyle.BT_OK_CLEAR_CANCEL;
            bool cancel = style == eSign3.ButtonStyle.BT_OK_CANCEL || style == eSign3.ButtonStyle.BT_OK_CLEAR_CANCEL || style == eSign3.ButtonStyle.eSignCancel;
            if (ok) buttons.Add(OkButton(style == eSign3.ButtonStyle.eSignCancel ? "Sign" : "OK"));
            if (clear) buttons.Add(Button("Clear", (s, e) => pad.Clear()));
            if (cancel) buttons.Add(Button("Cancel", (s, e) => DialogResult = DialogResult.Cancel));
            for (int i = 0; i < buttons.Count; i++)
            {
                buttons[i].Location = new Point(ClientSize.Width - 10 - (buttons.Count - i) * 85, ClientSize.Height - 33);
                Controls.Add(buttons[i]);
            }
        }

        public List<Point[]> Strokes => pad.Strokes;

        Button OkButton(string text) => Button(text, (s, e) => DialogResult = pad.Strokes.Count > 0 ? DialogResult.OK : DialogResult.Cancel);

        static Button Button(string text, EventHandler click)
        {
            var button = new Button { Text = text, Size = new Size(80, 25) };
            button.Click += click;
            return button;
        }

        /// <summary>With no buttons, closing the window accepts the ink, if there is any.</summary>
        protected override void OnFormClosing(FormClosingEventArgs e)
        {
            if (DialogResult == DialogResult.Cancel && !Controls.OfType<Button>().Any() && pad.Strokes.Count > 0)
                DialogResult = DialogResult.OK;
            base.OnFormClosing(e);
        }
    }

    /// <summary>Takes ink from the mouse.</summary>
    public class InkPad : Panel
    {
        List<Point> stroke;

        public InkPad()
        {
            BackColor = Color.White;
            BorderStyle = BorderStyle.FixedSingle;
            DoubleBuffered = true;
        }

        public List<Point[]> Strokes { get; } = new List<Point[]>();

        public void Clear()
        {
            Strokes.Clear();
            Invalidate();
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            stroke = new List<Point> { e.Location };
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            if (stroke == null) return;
            stroke.Add(e.Location);
            Invalidate();
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            if (stroke == null) return;
            stroke.Add(e.Location);
            Strokes.Add(stroke.ToArray());
            stroke = null;
            Invalidate();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            e.Graphics.SmoothingMode = SmoothingMode.AntiAlias;
            using (var pen = new Pen(Color.Black, 2f))
                foreach (var s in Strokes.Concat(stroke == null ? new Point[0][] : new[] { stroke.ToArray() }).Where(s => s.Length > 1))
                    e.Graphics.DrawLines(pen, s);
        }
    }
}
