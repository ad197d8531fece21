// Stand-in for the ePad Ink signature pad (a device) and its ActiveX (EPADINKCTRLLib,
// AxEPADINKCTRLLib.AxPad), which are not to be had here. A small window stands for the pad: it
// shows the light, the screen (text wrapped for the font size, and the buttons of the screen's
// button type) and lets a user unplug the pad. Pressing a button on the screen raises OnHandleData.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Imaging;
using System.Linq;
using System.Windows.Forms;

namespace EPADINKCTRLLib
{
    public enum State { Off = 0, On = 1, etiHide = Off, etiStateOn = On }

    public enum ScreenType { ST_TEXTONLY = 0, ST_INPUT = 1, etiSuggestedScreen = ST_TEXTONLY }

    public enum ButtonType
    {
        BT_OK, BT_OK_CANCEL, BT_OK_CLEAR, BT_OK_CANCEL_CLEAR, BT_YES_NO, BT_YES_NO_CANCEL,
        BT_NEXT, BT_PREV_NEXT, BT_PREV_NEXT_CLEAR, BT_ACCEPT_DECLINE, BT_NONE, BT_SIGN_CANCEL,
        etiButtonNext = BT_NEXT, etiButtonNextBack = BT_PREV_NEXT, etiButtonSignCancel = BT_SIGN_CANCEL,
    }

    public enum FontSize { FS_SMALL, FS_MEDIUM, FS_LARGE, etiFontSmall = FS_SMALL, etiFontMedium = FS_MEDIUM }

    public enum FontNameS { ARIAL, COURIER, MICROSOFT_SANS_SERIF, TAHOMA, TIMES_NEW_ROMAN, VERDANA }

    public enum _TextAlignment { VERTICAL_TOP, VERTICAL_CENTER }
}

namespace AxEPADINKCTRLLib
{
    using EPADINKCTRLLib;

    public class _IPadEvents_OnHandleDataEvent
    {
        public int screenID;
        public int eventID;

        public _IPadEvents_OnHandleDataEvent(int screenID, int eventID)
        {
            this.screenID = screenID;
            this.eventID = eventID;
        }
    }

    public delegate void _IPadEvents_OnHandleDataEventHandler(object sender, _IPadEvents_OnHandleDataEvent e);

    /// <summary>
    /// Derives from Control, not from AxHost as aximp-generated wrappers do, so no ActiveX object
    /// stands behind it and the pad's screen is drawn by its own window.
    /// </summary>
    public class AxPad : Control, ISupportInitialize
    {
        /// <summary>The event id of each button on the pad: Back 6, Next 7, Sign 8, Cancel 9.</summary>
        static readonly Dictionary<string, int> EventIds = new Dictionary<string, int>
        {
            ["OK"] = 1, ["Clear"] = 2, ["Yes"] = 3, ["No"] = 4, ["Accept"] = 5,
            ["Back"] = 6, ["Next"] = 7, ["Sign"] = 8, ["Cancel"] = 9, ["Decline"] = 10,
        };

        static readonly string[][] Buttons =
        {
            new[] { "OK" }, new[] { "OK", "Cancel" }, new[] { "OK", "Clear" }, new[] { "OK", "Cancel", "Clear" },
            new[] { "Yes", "No" }, new[] { "Yes", "No", "Cancel" }, new[] { "Next" }, new[] { "Back", "Next" },
            new[] { "Back", "Next", "Clear" }, new[] { "Accept", "Decline" }, new string[0], new[] { "Sign", "Cancel" },
        };

        static readonly int[] CharsPerLine = { 25, 12, 8 };
        static readonly string[] FontFamilies = { "Arial", "Courier New", "Microsoft Sans Serif", "Tahoma", "Times New Roman", "Verdana" };

        readonly PadWindow window;
        bool open;
        string text = "";
        ScreenType screenType;
        string[] buttons = new string[0];
        FontSize fontSize;
        int screenId;
        bool eventRects;
        readonly List<List<Point>> ink = new List<List<Point>>();
        State light = State.Off;

        public AxPad()
        {
            window = new PadWindow(this);
            window.Refresh();
        }

        /// <summary>
        /// A plain property in this stub: a state set here is kept but never applied, whereas
        /// AxHost uses OcxState to restore the control's saved properties.
        /// </summary>
        public AxHost.State OcxState { get; set; }

        public event _IPadEvents_OnHandleDataEventHandler OnHandleData;

        public void BeginInit() { }

        /// <summary>The pad is plugged in when the program's form is built: its window shows.</summary>
        public void EndInit() => window.Show();

        public bool PluggedIn { get; set; } = true;

        public State Light
        {
            get => light;
            set { light = value; window.Refresh(); }
        }

        public FontNameS FontName { get; set; }
        public _TextAlignment TextAlignment { get; set; }

        /// <summary>Nonzero (1) while the pad is plugged in, 0 otherwise.</summary>
        public int OpenConnection()
        {
            open = PluggedIn;
            window.Refresh();
            return open ? 1 : 0;
        }

        public int CloseConnection()
        {
            open = false;
            text = "";
            buttons = new string[0];
            ink.Clear();
            window.Refresh();
            return 1;
        }

        public void CreateScreen(ScreenType type, ButtonType buttonType, string text, FontSize size, int screenID)
        {
            if (!open) return;
            screenType = type;
            buttons = Buttons[(int)buttonType];
            this.text = text ?? "";
            fontSize = size;
            screenId = screenID;
            eventRects = true;
            ink.Clear();
            window.Refresh();
        }

        /// <summary>The screen's buttons no longer raise events.</summary>
        public void ClearEventRects()
        {
            eventRects = false;
            window.Refresh();
        }

        /// <summary>Writes the pad's screen (text and ink) as a bitmap at exactly the path given.</summary>
        public void GetImage(string path, int width, int height)
        {
            using (var bitmap = new Bitmap(width, height))
            {
                using (Graphics g = Graphics.FromImage(bitmap))
                {
                    g.ScaleTransform(width / (float)PadWindow.ScreenSize.Width, height / (float)PadWindow.ScreenSize.Height);
                    DrawScreen(g);
                }
                bitmap.Save(path, ImageFormat.Bmp);
            }
        }

        /// <summary>Presses a button of the current screen, as a finger on the pad does.</summary>
        public void Press(string button)
        {
            if (!open || !eventRects || !buttons.Contains(button)) return;
            OnHandleData?.Invoke(this, new _IPadEvents_OnHandleDataEvent(screenId, EventIds[button]));
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) window.Dispose();
            base.Dispose(disposing);
        }

        /// <summary>What the pad's screen shows: its id, text and buttons (none while the connection is closed).</summary>
        public int ScreenID => open ? screenId : 0;
        public string ScreenText => open ? text : "";
        public string[] ScreenButtons => open ? buttons : new string[0];
        public bool IsOpen => open;

        internal Rectangle ButtonRect(int i)
        {
            int width = PadWindow.ScreenSize.Width / Math.Max(buttons.Length, 1);
            return new Rectangle(i * width + 4, PadWindow.ScreenSize.Height - 34, width - 8, 30);
        }

        internal void Ink(Point p, bool newStroke)
        {
            if (!open || screenType != ScreenType.ST_INPUT) return;
            if (newStroke) ink.Add(new List<Point>());
            if (ink.Count > 0) ink[ink.Count - 1].Add(p);
            window.Refresh();
        }

        /// <summary>Draws the screen at its own size, 320 by 200.</summary>
        internal void DrawScreen(Graphics g)
        {
            g.Clear(Color.White);
            if (!open) return;
            var lines = Wrap(text, CharsPerLine[(int)fontSize]);
            var area = new Rectangle(4, 4, PadWindow.ScreenSize.Width - 8, PadWindow.ScreenSize.Height - (buttons.Length > 0 ? 42 : 8));
            float em = Math.Min(area.Width / (CharsPerLine[(int)fontSize] * 0.6f), area.Height / (Math.Max(lines.Count, 1) * 1.2f));
            using (var font = new Font(FontFamilies[(int)FontName], em, GraphicsUnit.Pixel))
            {
                float top = TextAlignment == _TextAlignment.VERTICAL_CENTER ? area.Top + (area.Height - lines.Count * font.GetHeight(g)) / 2 : area.Top;
                for (int i = 0; i < lines.Count; i++)
                    g.DrawString(lines[i], font, Brushes.Black, area.Left, top + i * font.GetHeight(g));
                for (int i = 0; i < buttons.Length; i++)
                {
                    Rectangle r = ButtonRect(i);
                    g.DrawRectangle(Pens.Black, r);
                    var centre = new StringFormat { Alignment = StringAlignment.Center, LineAlignment = StringAlignment.Center };
                    g.DrawString(buttons[i], font, eventRects ? Brushes.Black : Brushes.Gray, r, centre);
                }
            }
            foreach (var stroke in ink.Where(s => s.Count > 1))
                g.DrawLines(Pens.Black, stroke.ToArray());
        }

        static List<string> Wrap(string text, int width)
        {
            var lines = new List<string>();
            string line = "";
            foreach (string word in text.Split(new[] { ' ' }, StringSplitOptions.RemoveEmptyEntries))
            {
                if (line.Length > 0 && line.Length + 1 + word.Length > width) { lines.Add(line); line = ""; }
                line = line.Length == 0 ? word : line + " " + word;
            }
            if (line.Length > 0) lines.Add(line);
            return lines;
        }
    }

    /// <summary>The window that stands for the pad: its light, its screen, and a plug.</summary>
    class PadWindow : Form
    {
        internal static readonly Size ScreenSize = new Size(320, 200);

        readonly AxPad pad;
        readonly Panel screen;
        readonly Label light;

        internal PadWindow(AxPad pad)
        {
            this.pad = pad;
            Text = "ePad Ink (stand-in)";
            FormBorderStyle = FormBorderStyle.FixedToolWindow;
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.Manual;
            Location = new Point(10, 10);
            ClientSize = new Size(ScreenSize.Width + 20, ScreenSize.Height + 50);
            light = new Label { Location = new Point(10, 8), AutoSize = true };
            var plug = new CheckBox { Text = "Plugged in", Checked = true, Location = new Point(200, 5), AutoSize = true };
            plug.CheckedChanged += (s, e) => pad.PluggedIn = plug.Checked;
            screen = new DoubleBufferedPanel { Location = new Point(10, 35), Size = ScreenSize, BorderStyle = BorderStyle.FixedSingle };
            screen.Paint += (s, e) => pad.DrawScreen(e.Graphics);
            screen.MouseDown += (s, e) =>
            {
                string[] keys = pad.ScreenButtons;
                for (int b = 0; b < keys.Length; b++)
                    if (pad.ButtonRect(b).Contains(e.Location)) { pad.Press(keys[b]); return; }
                pad.Ink(e.Location, true);
            };
            screen.MouseMove += (s, e) => { if (e.Button == MouseButtons.Left) pad.Ink(e.Location, false); };
            Controls.AddRange(new Control[] { light, plug, screen });
        }

        public override void Refresh()
        {
            light.Text = "Light: " + (pad.IsOpen && pad.Light == EPADINKCTRLLib.State.On ? "on" : "off");
            light.ForeColor = light.Text.EndsWith("on") ? Color.Green : Color.Gray;
            screen.Invalidate();
        }

        /// <summary>The pad stays while the program runs; closing its window only hides it.</summary>
        protected override void OnFormClosing(FormClosingEventArgs e)
        {
            if (e.CloseReason == CloseReason.UserClosing) { e.Cancel = true; Hide(); }
            base.OnFormClosing(e);
        }

        class DoubleBufferedPanel : Panel
        {
            public DoubleBufferedPanel() { DoubleBuffered = true; }
        }
    }
}
