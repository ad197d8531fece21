// Stand-in for Microsoft Excel (a host program that this machine lacks): the object model as 005
// and 008 call it. A workbook is read from a plain text file: a line "[Name]" starts a sheet,
// and the lines after it are its rows of comma-separated cells. A cell that starts with "=" is a
// formula; there is no formula evaluation, so a cell's Text is the text it holds. Hidden rows,
// colours, visibility and OLE objects live in memory only.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.CompilerServices;
using Microsoft.Office.Core;
using OfficeStandIn;

namespace Microsoft.Office.Interop.Excel
{
    public enum XlSheetVisibility { xlSheetVisible = -1, xlSheetHidden = 0, xlSheetVeryHidden = 2 }

    /// <summary>As in Excel's type library, the Application property comes from the base interface.</summary>
    public class _Application
    {
        public Application Application => (Application)this;
    }

    public class Application : _Application
    {
        public Application()
        {
            Workbooks = new Workbooks(this);
            Running.Register("Excel.Application", this);
        }

        public Workbooks Workbooks { get; }
        public Workbook ActiveWorkbook => Workbooks.Active;
        public object ActiveSheet => ActiveWorkbook?.ActiveSheet;
        public object StatusBar { get; set; } = false;
        public bool DisplayAlerts { get; set; } = true;

        /// <summary>The chart sheets of the active workbook; text workbooks have none.</summary>
        public Sheets Charts => new Sheets(ActiveWorkbook, new List<object>());

        /// <summary>Ends Excel: the controls embedded in its workbooks go with it.</summary>
        public void Quit()
        {
            foreach (Workbook book in Workbooks)
                foreach (Worksheet sheet in book.sheets.OfType<Worksheet>())
                    foreach (OLEObject ole in sheet.OLEObjects) (ole.Object as IDisposable)?.Dispose();
            Running.Unregister("Excel.Application", this);
        }
    }

    public class Workbooks : IEnumerable
    {
        readonly Application app;
        readonly List<Workbook> books = new List<Workbook>();

        internal Workbooks(Application app) { this.app = app; }

        internal Workbook Active => books.LastOrDefault();

        public int Count => books.Count;

        [IndexerName("Item")]
        public Workbook this[object Index] => books[Convert.ToInt32(Index) - 1];

        public Workbook Open(string Filename)
        {
            var book = new Workbook(app, Path.GetFullPath(Filename));
            books.Add(book);
            return book;
        }

        public IEnumerator GetEnumerator() => books.GetEnumerator();
    }

    public class Workbook
    {
        internal readonly List<object> sheets = new List<object>();
        internal Worksheet active;
        string password = "";

        internal Workbook(Application app, string fullName)
        {
            Application = app;
            FullName = fullName;
            Worksheet sheet = null;
            foreach (string line in File.ReadAllLines(fullName))
            {
                if (line.StartsWith("[") && line.EndsWith("]")) sheets.Add(sheet = new Worksheet(this, line.Substring(1, line.Length - 2)));
                else if (sheet != null) sheet.AddRow(line);
            }
            if (sheets.Count == 0) sheets.Add(new Worksheet(this, "Sheet1"));
            active = (Worksheet)sheets[0];
        }

        public Application Application { get; }
        public string FullName { get; }
        public string Name => Path.GetFileName(FullName);
        public Sheets Sheets => new Sheets(this, sheets);
        public Sheets Worksheets => Sheets;
        public object ActiveSheet => active;
        public bool ProtectStructure { get; private set; }

        public void Protect(object Password = null, object Structure = null, object Windows = null)
        {
            password = (string)Password ?? "";
            ProtectStructure = Structure == null || (bool)Structure;
        }

        public void Unprotect(object Password = null)
        {
            if (((string)Password ?? "") != password) throw Embedding.Refused("The password you supplied is not correct.");
            ProtectStructure = false;
        }

        public void Save() => File.WriteAllLines(FullName, sheets.Cast<Worksheet>().SelectMany(s => s.Lines()));

        internal void RefuseIfStructureProtected()
        {
            if (ProtectStructure) throw Embedding.Refused("The workbook's structure is protected.");
        }
    }

    public class Sheets : IEnumerable
    {
        readonly Workbook book;
        readonly List<object> list;

        internal Sheets(Workbook book, List<object> list) { this.book = book; this.list = list; }

        public int Count => list.Count;

        /// <summary>A sheet by its position (from 1) or its name.</summary>
        [IndexerName("Item")]
        public object this[object Index]
        {
            get
            {
                object sheet = Index is string name
                    ? list.FirstOrDefault(s => string.Equals(NameOf(s), name, StringComparison.OrdinalIgnoreCase))
                    : Convert.ToInt32(Index) is int i && i >= 1 && i <= list.Count ? list[i - 1] : null;
                return sheet ?? throw new IndexOutOfRangeException("Subscript out of range");
            }
        }

        static string NameOf(object sheet) => sheet is Worksheet w ? w.Name : ((Chart)sheet).Name;

        /// <summary>Adds a worksheet before or after the one given (at the end by default) and activates it.</summary>
        public object Add(object Before = null, object After = null, object Count = null, object Type = null)
        {
            book.RefuseIfStructureProtected();
            // Count and Type are never read, so exactly one worksheet is added on each call,
            // unlike Excel, which adds Count sheets of the given Type.
            int n = 1;
            while (list.Cast<Worksheet>().Any(s => s.Name == "Sheet" + n)) n++;
            var sheet = new Worksheet(book, "Sheet" + n);
            int at = Before != null ? list.IndexOf(Before) : After != null ? list.IndexOf(After) + 1 : list.Count;
            list.Insert(at, sheet);
            book.active = sheet;
            return sheet;
        }

        public IEnumerator GetEnumerator() => list.GetEnumerator();
    }

    public class Worksheet
    {
        internal readonly Dictionary<(int row, int col), Cell> cells = new Dictionary<(int, int), Cell>();
        internal readonly HashSet<int> hiddenRows = new HashSet<int>(), hiddenColumns = new HashSet<int>();
        internal readonly List<Shape> shapes = new List<Shape>();
        int rowCount;
        string password = "";

        internal Worksheet(Workbook book, string name) { Parent = book; Name = name; }

        public Workbook Parent { get; }
        public string Name { get; set; }
        public XlSheetVisibility Visible { get; set; } = XlSheetVisibility.xlSheetVisible;
        public int Index => Parent.sheets.IndexOf(this) + 1;
        public bool ProtectContents { get; private set; }
        public bool ProtectDrawingObjects { get; private set; }
        public Shapes Shapes => new Shapes(shapes);
        public OLEObjects OLEObjects => new OLEObjects(this);

        /// <summary>Every cell of the sheet; Cells(row, column) is one of them.</summary>
        public Range Cells => new Range(this, 1, 1, 1048576, 16384);

        /// <summary>The smallest block of cells that holds every cell with content or colour.</summary>
        public Range UsedRange
        {
            get
            {
                var used = cells.Where(c => !c.Value.IsEmpty).Select(c => c.Key).ToList();
                if (used.Count == 0) return new Range(this, 1, 1, 1, 1);
                int top = used.Min(k => k.row), left = used.Min(k => k.col);
                return new Range(this, top, left, used.Max(k => k.row) - top + 1, used.Max(k => k.col) - left + 1);
            }
        }

        /// <summary>Text workbooks hold no embedded charts.</summary>
        public object ChartObjects(object Index = null) => throw new IndexOutOfRangeException("Subscript out of range");

        public void Protect(object Password = null, object DrawingObjects = null, object Contents = null, object Scenarios = null, object UserInterfaceOnly = null)
        {
            password = (string)Password ?? "";
            ProtectDrawingObjects = DrawingObjects == null || (bool)DrawingObjects;
            ProtectContents = Contents == null || (bool)Contents;
        }

        public void Unprotect(object Password = null)
        {
            if (((string)Password ?? "") != password) throw Embedding.Refused("The password you supplied is not correct.");
            ProtectDrawingObjects = ProtectContents = false;
        }

        public void Activate() => Parent.active = this;

        public void Delete()
        {
            Parent.RefuseIfStructureProtected();
            if (Parent.sheets.Count == 1) throw Embedding.Refused("A workbook must contain at least one visible worksheet.");
            int at = Parent.sheets.IndexOf(this);
            Parent.sheets.Remove(this);
            if (Parent.active == this) Parent.active = (Worksheet)Parent.sheets[Math.Min(at, Parent.sheets.Count - 1)];
        }

        internal Cell CellAt(int row, int col) => cells.TryGetValue((row, col), out var c) ? c : cells[(row, col)] = new Cell();

        internal void AddRow(string line)
        {
            rowCount++;
            string[] values = line.Split(',');
            for (int c = 0; c < values.Length; c++)
                if (values[c] != "") CellAt(rowCount, c + 1).Text = values[c];
        }

        internal IEnumerable<string> Lines()
        {
            yield return "[" + Name + "]";
            var used = cells.Where(c => c.Value.Text != "").Select(c => c.Key).ToList();
            int rows = used.Count == 0 ? 0 : used.Max(k => k.row), cols = used.Count == 0 ? 0 : used.Max(k => k.col);
            for (int r = 1; r <= rows; r++)
                yield return string.Join(",", Enumerable.Range(1, cols).Select(c => cells.TryGetValue((r, c), out var cell) ? cell.Text : ""));
        }
    }

    internal class Cell
    {
        public const int White = 16777215;
        public string Text = "";
        public int InteriorColor = White, FontColor;
        public bool IsEmpty => Text == "" && InteriorColor == White && FontColor == 0;
    }

    /// <summary>
    /// A block of cells. As an Excel Range's default property does through COM, a Range compares
    /// and joins as the text of its first cell.
    /// </summary>
    public class Range : IConvertible
    {
        enum View { Cells, Rows, Columns }

        readonly Worksheet sheet;
        readonly int row, column, rows, columns;
        readonly View view;

        internal Range(Worksheet sheet, int row, int column, int rows, int columns) : this(sheet, row, column, rows, columns, View.Cells) { }

        Range(Worksheet sheet, int row, int column, int rows, int columns, View view)
        {
            this.sheet = sheet; this.row = row; this.column = column; this.rows = rows; this.columns = columns; this.view = view;
        }

        public int Row => row;
        public int Column => column;
        public int Count => view == View.Rows ? rows : view == View.Columns ? columns : rows * columns;
        public Range Rows => new Range(sheet, row, column, rows, columns, View.Rows);
        public Range Columns => new Range(sheet, row, column, rows, columns, View.Columns);

        /// <summary>The cell at a row and column counted from this range's top left cell.</summary>
        [IndexerName("Item")]
        public object this[object RowIndex, object ColumnIndex] => new Range(sheet, row + Convert.ToInt32(RowIndex) - 1, column + Convert.ToInt32(ColumnIndex) - 1, 1, 1);

        public Range Cells => new Range(sheet, row, column, rows, columns);

        Cell First => sheet.CellAt(row, column);

        public object Formula { get => First.Text; set => SetText(Convert.ToString(value)); }
        /// <summary>
        /// Value gives the cell's stored text as a string even when it holds a number, unlike
        /// Excel, which gives a double for a numeric cell.
        /// </summary>
        public object Value { get => First.Text; set => SetText(Convert.ToString(value)); }
        public string Text => First.Text;

        public bool Hidden
        {
            get => view == View.Columns ? Enumerable.Range(column, columns).All(sheet.hiddenColumns.Contains)
                                        : Enumerable.Range(row, rows).All(sheet.hiddenRows.Contains);
            set
            {
                var set = view == View.Columns ? sheet.hiddenColumns : sheet.hiddenRows;
                foreach (int i in view == View.Columns ? Enumerable.Range(column, columns) : Enumerable.Range(row, rows))
                    if (value) set.Add(i); else set.Remove(i);
            }
        }

        public Interior Interior => new Interior(this);
        public Font Font => new Font(this);

        internal IEnumerable<Cell> EachCell() =>
            from r in Enumerable.Range(row, rows) from c in Enumerable.Range(column, columns) select sheet.CellAt(r, c);

        internal Cell FirstCell => First;

        void SetText(string text)
        {
            if (sheet.ProtectContents) throw Embedding.Refused("The cell that you are trying to change is protected.");
            foreach (Cell c in EachCell()) c.Text = text ?? "";
        }

        public override string ToString() => Text;
        public static implicit operator string(Range r) => r.Text;

        TypeCode IConvertible.GetTypeCode() => TypeCode.String;
        string IConvertible.ToString(IFormatProvider p) => Text;
        bool IConvertible.ToBoolean(IFormatProvider p) => Convert.ToBoolean(Text, p);
        byte IConvertible.ToByte(IFormatProvider p) => Convert.ToByte(Text, p);
        char IConvertible.ToChar(IFormatProvider p) => Convert.ToChar(Text, p);
        DateTime IConvertible.ToDateTime(IFormatProvider p) => Convert.ToDateTime(Text, p);
        decimal IConvertible.ToDecimal(IFormatProvider p) => Convert.ToDecimal(Text, p);
        double IConvertible.ToDouble(IFormatProvider p) => Convert.ToDouble(Text, p);
        short IConvertible.ToInt16(IFormatProvider p) => Convert.ToInt16(Text, p);
        int IConvertible.ToInt32(IFormatProvider p) => Convert.ToInt32(Text, p);
        long IConvertible.ToInt64(IFormatProvider p) => Convert.ToInt64(Text, p);
        sbyte IConvertible.ToSByte(IFormatProvider p) => Convert.ToSByte(Text, p);
        float IConvertible.ToSingle(IFormatProvider p) => Convert.ToSingle(Text, p);
        object IConvertible.ToType(Type t, IFormatProvider p) => Convert.ChangeType(Text, t, p);
        ushort IConvertible.ToUInt16(IFormatProvider p) => Convert.ToUInt16(Text, p);
        uint IConvertible.ToUInt32(IFormatProvider p) => Convert.ToUInt32(Text, p);
        ulong IConvertible.ToUInt64(IFormatProvider p) => Convert.ToUInt64(Text, p);
    }

    public class Interior
    {
        readonly Range range;
        internal Interior(Range range) { this.range = range; }

        public object Color
        {
            // The first cell's colour is given even when the cells of the range differ, where
            // Excel gives null for a range of mixed colours.
            get => (double)range.FirstCell.InteriorColor;
            // Setting a colour ignores sheet protection here, unlike Excel, which refuses to
            // format the cells of a protected sheet unless formatting is allowed.
            set { foreach (Cell c in range.EachCell()) c.InteriorColor = Convert.ToInt32(value); }
        }
    }

    public class Font
    {
        readonly Range range;
        internal Font(Range range) { this.range = range; }

        public object Color
        {
            get => (double)range.FirstCell.FontColor;
            set { foreach (Cell c in range.EachCell()) c.FontColor = Convert.ToInt32(value); }
        }
    }

    public class Shapes : IEnumerable
    {
        readonly List<Shape> list;
        internal Shapes(List<Shape> list) { this.list = list; }

        public int Count => list.Count;

        [IndexerName("Item")]
        public Shape this[object Index] => Index is string name ? list.First(s => s.Name == name) : list[Convert.ToInt32(Index) - 1];

        public IEnumerator GetEnumerator() => list.GetEnumerator();
    }

    /// <summary>A drawing object of a sheet; in a text workbook only OLE objects are made.</summary>
    public class Shape
    {
        internal Shape(string name, MsoShapeType type) { Name = name; Type = type; }

        public string Name { get; set; }
        public MsoShapeType Type { get; }
        public float Left { get; set; }
        public float Top { get; set; }
        public bool Connector => false;
        public FillFormat Fill { get; } = new FillFormat();
        public TextEffectFormat TextEffect { get; } = new TextEffectFormat();
        public TextFrame TextFrame { get; } = new TextFrame();
    }

    public class FillFormat
    {
        public ColorFormat ForeColor { get; } = new ColorFormat();
        public ColorFormat BackColor { get; } = new ColorFormat();
    }

    public class ColorFormat
    {
        public int RGB { get; set; }
    }

    public class TextEffectFormat
    {
        public string Text { get; set; } = "";
    }

    public class TextFrame
    {
        readonly Characters text = new Characters();
        /// <summary>
        /// Start and Length are ignored and the one shared Characters object is given, so its Text
        /// is the frame's whole text, unlike Excel, which gives just the requested run of
        /// characters.
        /// </summary>
        public Characters Characters(object Start = null, object Length = null) => text;
    }

    public class Characters
    {
        public string Text { get; set; } = "";
    }

    public class OLEObjects : IEnumerable
    {
        readonly Worksheet sheet;
        internal OLEObjects(Worksheet sheet) { this.sheet = sheet; }

        IEnumerable<OLEObject> All => sheet.shapes.OfType<OLEShape>().Select(s => s.Ole);

        public int Count => All.Count();

        [IndexerName("Item")]
        public OLEObject this[object Index] => Index is string name ? All.First(o => o.Name == name) : All.ElementAt(Convert.ToInt32(Index) - 1);

        /// <summary>Creates the control by its class name and names it after the class, as Excel does.</summary>
        public OLEObject Add(object ClassType = null, object Filename = null, object Link = null, object DisplayAsIcon = null,
            object IconFileName = null, object IconIndex = null, object IconLabel = null,
            object Left = null, object Top = null, object Width = null, object Height = null)
        {
            if (sheet.ProtectDrawingObjects) throw Embedding.Refused("The sheet's drawing objects are protected.");
            string classType = (string)ClassType, stem = classType.Split('.').Last();
            int n = 1;
            while (sheet.shapes.Any(s => s.Name == stem + n)) n++;
            // Left, Top, Width, Height and the link and icon arguments are not read, so the new
            // shape keeps Left and Top at 0, unlike Excel, which places and sizes it as given.
            var ole = new OLEObject(stem + n, classType, Embedding.Create(classType, sheet.Parent, "Excel"));
            sheet.shapes.Add(new OLEShape(ole));
            return ole;
        }

        public IEnumerator GetEnumerator() => All.GetEnumerator();
    }

    public class OLEObject
    {
        internal OLEObject(string name, string progId, object control) { Name = name; progID = progId; Object = control; }

        public string Name { get; }
        public string progID { get; }
        public object Object { get; }
        public bool Selected { get; private set; }

        public void Select() => Selected = true;

        /// <summary>Activates the control with its primary verb, as a double-click does.</summary>
        public void Verb(object Verb = null) => Embedding.DoVerb(Object, 0);
    }

    class OLEShape : Shape
    {
        internal OLEShape(OLEObject ole) : base(ole.Name, MsoShapeType.msoOLEControlObject) { Ole = ole; }
        internal OLEObject Ole { get; }
    }

    /// <summary>A chart sheet; text workbooks hold none, so only the members read are here.</summary>
    public class Chart
    {
        public int ChartType { get; set; }
        public string Name { get; set; }
    }

    public class Series
    {
        public object Values { get; set; }
    }
}
