// Stand-in for Office's part in running a COM add-in (Word and Excel are host programs that this
// machine lacks): it starts the Word or Excel stand-in with a text file, creates the add-in by its
// ProgId as Office does, connects it, builds the ribbon's buttons from the add-in's XML, and shows
// the document (editable unless protected) with its signature fields. A double-click on a field
// activates it. Save and Print raise Word's DocumentBeforeSave and DocumentBeforePrint; closing
// disconnects the add-in, then quits Word or Excel.
using System;
using System.Drawing;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using System.Xml.Linq;
using Extensibility;
using Microsoft.Office.Core;
using Microsoft.VisualBasic;
using Excel = Microsoft.Office.Interop.Excel;
using Word = Microsoft.Office.Interop.Word;

namespace OfficeHost
{
    static class Program
    {
        [STAThread]
        static void Main(string[] args)
        {
            if (args.Length != 2 || (args[0] != "Word" && args[0] != "Excel"))
            {
                Console.Error.WriteLine("usage: OfficeHost.exe Word|Excel <file>");
                return;
            }
            Application.EnableVisualStyles();
            Application.Run(new HostWindow(args[0], args[1]));
        }
    }

    public class HostWindow : Form
    {
        readonly Word.Application word;
        readonly Word.Document document;
        readonly Excel.Application excel;
        readonly Excel.Workbook workbook;
        readonly object addIn;
        readonly FlowLayoutPanel ribbon = new FlowLayoutPanel { Dock = DockStyle.Top, Height = 40 };
        readonly FlowLayoutPanel fields = new FlowLayoutPanel { Dock = DockStyle.Right, Width = 200, FlowDirection = FlowDirection.TopDown, AutoScroll = true, BorderStyle = BorderStyle.FixedSingle };
        readonly TextBox text = new TextBox { Dock = DockStyle.Fill, Multiline = true, ScrollBars = ScrollBars.Both, Font = new Font(FontFamily.GenericMonospace, 10) };
        readonly DataGridView grid = new DataGridView { Dock = DockStyle.Fill, AllowUserToAddRows = false };
        readonly ComboBox sheets = new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList, Width = 150 };
        readonly Label status = new Label { Dock = DockStyle.Bottom, Height = 20 };
        bool refreshing;

        public HostWindow(string host, string file)
        {
            Text = host + " (stand-in) - " + file;
            Size = new Size(900, 600);
            if (host == "Word")
            {
                word = new Word.Application();
                document = word.Documents.Open(file);
                word.ScreenRefreshed += (s, e) => RefreshView();
                text.TextChanged += (s, e) => { if (!refreshing) Try(() => document.SetText(text.Text)); };
                text.MouseUp += (s, e) => MoveSelection();
                text.KeyUp += (s, e) => MoveSelection();
                Controls.Add(text);
            }
            else
            {
                excel = new Excel.Application();
                workbook = excel.Workbooks.Open(file);
                grid.CellEndEdit += (s, e) => Try(() => ((Excel.Range)ActiveSheet.Cells[e.RowIndex + 1, e.ColumnIndex + 1]).Value = grid[e.ColumnIndex, e.RowIndex].Value);
                sheets.SelectedIndexChanged += (s, e) => { if (!refreshing) { ((Excel.Worksheet)workbook.Sheets[sheets.SelectedIndex + 1]).Activate(); RefreshView(); } };
                Controls.Add(grid);
            }
            Controls.Add(fields);
            Controls.Add(ribbon);
            Controls.Add(status);

            addIn = Interaction.CreateObject("VeldaTixOfficeAddIn.Connect");
            Array custom = new object[0];
            var extensibility = (IDTExtensibility2)addIn;
            extensibility.OnConnection(word ?? (object)excel, ext_ConnectMode.ext_cm_Startup, addIn, ref custom);
            extensibility.OnStartupComplete(ref custom);
            BuildRibbon(((IRibbonExtensibility)addIn).GetCustomUI(host == "Word" ? "Microsoft.Word.Document" : "Microsoft.Excel.Workbook"));
            RefreshView();
        }

        Excel.Worksheet ActiveSheet => (Excel.Worksheet)workbook.ActiveSheet;

        /// <summary>One button a ribbon button; a click calls the add-in's onAction callback with the control.</summary>
        void BuildRibbon(string xml)
        {
            XElement ui = XDocument.Parse(xml).Root;
            string loadImage = (string)ui.Attribute("loadImage");
            // Only button elements become controls here, and only their id, label, onAction and
            // image are read. Office also shows other kinds of ribbon control, such as toggle
            // buttons and menus, and calls getLabel, getEnabled and similar callbacks.
            foreach (XElement button in ui.Descendants(ui.Name.Namespace + "button"))
            {
                string id = (string)button.Attribute("id"), action = (string)button.Attribute("onAction");
                var b = new Button { Text = (string)button.Attribute("label"), AutoSize = true, Name = id };
                try
                {
                    // Mono's AxHost cannot convert pictures, so the add-in's GetImage throws here:
                    // the button then has no image.
                    if (loadImage != null) Callback(loadImage, (string)button.Attribute("image"));
                }
                catch (TargetInvocationException) { }
                // In this stub the control's Context is the active document (Word) or the workbook
                // (Excel). Office instead gives the window that holds the ribbon.
                b.Click += (s, e) => Run(() => Callback(action, new RibbonControl(id, word?.ActiveDocument ?? (object)workbook)));
                ribbon.Controls.Add(b);
            }
            var save = new Button { Text = "Save", AutoSize = true };
            save.Click += (s, e) => Run(() => { if (document != null) document.Save(); else workbook.Save(); });
            ribbon.Controls.Add(save);
            if (document != null)
            {
                var print = new Button { Text = "Print", AutoSize = true };
                print.Click += (s, e) => Run(document.PrintOut);
                ribbon.Controls.Add(print);
            }
            else
            {
                var protect = new Button { Text = "Protect Sheet", AutoSize = true };
                protect.Click += (s, e) => Run(() => { if (ActiveSheet.ProtectDrawingObjects) ActiveSheet.Unprotect(); else ActiveSheet.Protect(); });
                ribbon.Controls.Add(protect);
                ribbon.Controls.Add(sheets);
            }
        }

        object Callback(string name, object argument) => addIn.GetType().GetMethod(name).Invoke(addIn, new[] { argument });

        void Run(Action action)
        {
            Try(action);
            RefreshView();
        }

        static void Try(Action action)
        {
            try { action(); }
            catch (Exception e)
            {
                while (e is TargetInvocationException && e.InnerException != null) e = e.InnerException;
                MessageBox.Show(e.Message, "Office (stand-in)");
            }
        }

        void MoveSelection()
        {
            string before = text.Text.Substring(0, text.SelectionStart);
            int section = 1 + before.Split('\n').Count(l => l.Trim() == Word.Document.SectionBreak);
            Try(() => word.Selection.SetSection(section));
        }

        public void RefreshView()
        {
            refreshing = true;
            fields.Controls.Clear();
            if (document != null)
            {
                if (word.Documents.Count == 0) { refreshing = false; return; }
                bool protectedDoc = document.ProtectionType != Word.WdProtectionType.wdNoProtection;
                if (text.Text != document.GetText()) text.Text = document.GetText();
                text.ReadOnly = protectedDoc;
                status.Text = protectedDoc ? "Protected: " + document.ProtectionType : "Section " + word.Selection.SectionIndex;
                foreach (Word.InlineShape shape in document.InlineShapes)
                    AddField(shape.AlternativeText + " (section " + shape.SectionIndex + ")", (Control)shape.OLEFormat.Object,
                        () => shape.OLEFormat.DoVerb(Word.WdOLEVerb.wdOLEVerbPrimary), word.Selection.SelectedShape == shape);
            }
            else
            {
                sheets.Items.Clear();
                foreach (Excel.Worksheet sheet in workbook.Sheets) sheets.Items.Add(sheet.Name);
                sheets.SelectedIndex = ActiveSheet.Index - 1;
                Excel.Range used = ActiveSheet.UsedRange;
                grid.ReadOnly = ActiveSheet.ProtectContents;
                grid.ColumnCount = used.Column + used.Columns.Count + 2;
                grid.RowCount = used.Row + used.Rows.Count + 4;
                for (int r = 0; r < grid.RowCount; r++)
                    for (int c = 0; c < grid.ColumnCount; c++)
                        grid[c, r].Value = ((Excel.Range)ActiveSheet.Cells[r + 1, c + 1]).Text;
                status.Text = (ActiveSheet.ProtectDrawingObjects ? "Sheet protected" : "Sheet not protected") + "   " + (excel.StatusBar as string);
                foreach (Excel.OLEObject ole in ActiveSheet.OLEObjects)
                    AddField(ole.Name, (Control)ole.Object, () => ole.Verb(), ole.Selected);
            }
            refreshing = false;
        }

        void AddField(string caption, Control control, Action activate, bool selected)
        {
            string state = ((eSignStandIn.SignatureCapture)control).IsSigned == 1 ? "signed" : "not signed";
            fields.Controls.Add(new Label { Text = caption + ": " + state, AutoSize = true, ForeColor = selected ? Color.Blue : Color.Black });
            control.Size = new Size(170, 85);
            control.DoubleClick -= OnFieldDoubleClick;
            control.DoubleClick += OnFieldDoubleClick;
            control.Tag = activate;
            fields.Controls.Add(control);
        }

        void OnFieldDoubleClick(object sender, EventArgs e) => Run((Action)((Control)sender).Tag);

        protected override void OnFormClosing(FormClosingEventArgs e)
        {
            Array custom = new object[0];
            var extensibility = (IDTExtensibility2)addIn;
            extensibility.OnBeginShutdown(ref custom);
            extensibility.OnDisconnection(ext_DisconnectMode.ext_dm_HostShutdown, ref custom);
            word?.Quit();
            excel?.Quit();
            base.OnFormClosing(e);
        }

        class RibbonControl : IRibbonControl
        {
            internal RibbonControl(string id, object context) { Id = id; Context = context; }
            public string Id { get; }
            public object Context { get; }
            /// <summary>
            /// Tag is always empty in this stub, whereas Office gives the tag attribute that the
            /// ribbon XML sets on the control.
            /// </summary>
            public string Tag => "";
        }
    }
}
