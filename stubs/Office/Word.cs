// Stand-in for Microsoft Word (a host program that this machine lacks): the object model as 005
// and 006 call it. A document is read from a plain text file: one paragraph a line, and a line
// "--- section break ---" between sections. Signature fields are inline OLE objects anchored in a
// section; they are not part of the text and are not written back to the file.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Printing;
using System.IO;
using System.Linq;
using System.Runtime.CompilerServices;
using OfficeStandIn;

namespace Microsoft.Office.Interop.Word
{
    public enum WdInlineShapeType { wdInlineShapeEmbeddedOLEObject = 1 }

    public enum WdOLEVerb { wdOLEVerbPrimary = 0, wdOLEVerbUIActivate = -4 }

    public enum WdProtectionType
    {
        wdNoProtection = -1,
        wdAllowOnlyRevisions = 0,
        wdAllowOnlyComments = 1,
        wdAllowOnlyFormFields = 2,
    }

    public enum WdStoryType { wdMainTextStory = 1 }

    public delegate void ApplicationEvents4_DocumentBeforePrintEventHandler(Document Doc, ref bool Cancel);
    public delegate void ApplicationEvents4_DocumentBeforeSaveEventHandler(Document Doc, ref bool SaveAsUI, ref bool Cancel);

    public class Application
    {
        public Application()
        {
            Documents = new Documents(this);
            Selection = new Selection(this);
            Running.Register("Word.Application", this);
        }

        public Documents Documents { get; }

        public Document ActiveDocument => Documents.Active ?? throw Embedding.Refused("This command is not available because no document is open.");

        public Selection Selection { get; }

        public event ApplicationEvents4_DocumentBeforePrintEventHandler DocumentBeforePrint;
        public event ApplicationEvents4_DocumentBeforeSaveEventHandler DocumentBeforeSave;

        /// <summary>Raised when the document's view must be drawn again (the host listens).</summary>
        public event EventHandler ScreenRefreshed;

        public void ScreenRefresh() => ScreenRefreshed?.Invoke(this, EventArgs.Empty);

        public void Quit()
        {
            foreach (Document d in Documents.ToList()) d.Close();
            Running.Unregister("Word.Application", this);
        }

        internal bool BeforePrint(Document doc)
        {
            bool cancel = false;
            DocumentBeforePrint?.Invoke(doc, ref cancel);
            return !cancel;
        }

        internal bool BeforeSave(Document doc)
        {
            bool saveAsUI = false, cancel = false;
            DocumentBeforeSave?.Invoke(doc, ref saveAsUI, ref cancel);
            return !cancel;
        }
    }

    public class Documents : IEnumerable
    {
        readonly Application app;
        readonly List<Document> docs = new List<Document>();

        internal Documents(Application app) { this.app = app; }

        internal Document Active => docs.LastOrDefault();

        public int Count => docs.Count;

        [IndexerName("Item")]
        public Document this[object Index] => docs[Convert.ToInt32(Index) - 1];

        public Document Open(object FileName)
        {
            var doc = new Document(app, Path.GetFullPath((string)FileName));
            docs.Add(doc);
            // The selection moves to the last section of the newly opened document, unlike Word,
            // which puts the insertion point at its start.
            app.Selection.MoveTo(doc, doc.Sections.Count);
            return doc;
        }

        internal void Remove(Document doc) => docs.Remove(doc);

        internal List<Document> ToList() => new List<Document>(docs);

        public IEnumerator GetEnumerator() => docs.GetEnumerator();
    }

    public class Document
    {
        public const string SectionBreak = "--- section break ---";

        internal readonly List<List<string>> sections = new List<List<string>>();
        internal readonly List<InlineShape> shapes = new List<InlineShape>();
        string password = "";

        internal Document(Application app, string fullName)
        {
            Application = app;
            FullName = fullName;
            SetText(File.ReadAllText(fullName));
            Sections = new Sections(this);
            InlineShapes = new InlineShapes(this, null);
        }

        public Application Application { get; }
        public string FullName { get; }
        public string Name => Path.GetFileName(FullName);
        public Sections Sections { get; }
        public InlineShapes InlineShapes { get; }
        public WdProtectionType ProtectionType { get; private set; } = WdProtectionType.wdNoProtection;
        public Range Content => new Range(this, 1, sections.Count);

        public void Protect(WdProtectionType Type, object NoReset = null, object Password = null)
        {
            if (ProtectionType != WdProtectionType.wdNoProtection)
                throw Embedding.Refused("The document is already protected.");
            ProtectionType = Type;
            password = (string)Password ?? "";
        }

        public void Unprotect(object Password = null)
        {
            if (((string)Password ?? "") != password) throw Embedding.Refused("The password is incorrect.");
            ProtectionType = WdProtectionType.wdNoProtection;
        }

        /// <summary>Raises DocumentBeforeSave, then writes the text back to the file.</summary>
        public void Save()
        {
            if (Application.BeforeSave(this)) File.WriteAllText(FullName, GetText());
        }

        /// <summary>Raises DocumentBeforePrint, then prints the text on the default printer.</summary>
        public void PrintOut()
        {
            if (!Application.BeforePrint(this)) return;
            using (var print = new PrintDocument { DocumentName = Name })
            {
                // All the text is drawn on one page inside the margins; text that does not fit is
                // cut off instead of going on to further pages.
                print.PrintPage += (s, e) =>
                {
                    using (var font = new Font(FontFamily.GenericSerif, 11))
                        e.Graphics.DrawString(GetText(), font, Brushes.Black, e.MarginBounds);
                };
                print.Print();
            }
        }

        public void Close(object SaveChanges = null)
        {
            // SaveChanges is never read and nothing is written to the file, unlike Word, which
            // saves, discards or asks as SaveChanges says.
            Application.Documents.Remove(this);
            foreach (InlineShape s in shapes) (s.OLEFormat.Object as IDisposable)?.Dispose();
        }

        /// <summary>The document as the text file holds it.</summary>
        public string GetText() => string.Join(Environment.NewLine + SectionBreak + Environment.NewLine, sections.Select(p => string.Join(Environment.NewLine, p)));

        /// <summary>Replaces the whole text, as typing in the host does; fields keep their section.</summary>
        public void SetText(string text)
        {
            RefuseIfProtected();
            sections.Clear();
            sections.Add(new List<string>());
            foreach (string line in text.Replace("\r\n", "\n").TrimEnd('\n').Split('\n'))
            {
                if (line.Trim() == SectionBreak) sections.Add(new List<string>());
                else sections[sections.Count - 1].Add(line);
            }
            foreach (InlineShape s in shapes) s.section = Math.Min(s.section, sections.Count);
        }

        internal void RefuseIfProtected()
        {
            if (ProtectionType != WdProtectionType.wdNoProtection)
                throw Embedding.Refused("This method or property is not available because the document is protected.");
        }

        internal InlineShape AddShape(string classType, int section)
        {
            var shape = new InlineShape(this, classType, section);
            int at = shapes.FindLastIndex(s => s.section <= section) + 1;
            shapes.Insert(at, shape);
            return shape;
        }
    }

    public class Sections : IEnumerable
    {
        readonly Document doc;
        internal Sections(Document doc) { this.doc = doc; }

        public int Count => doc.sections.Count;

        [IndexerName("Item")]
        public Section this[int Index] => Index >= 1 && Index <= Count ? new Section(doc, Index) : throw Embedding.Refused("The requested member of the collection does not exist.");

        public IEnumerator GetEnumerator() => Enumerable.Range(1, Count).Select(i => this[i]).GetEnumerator();
    }

    public class Section
    {
        internal Section(Document doc, int index) { Range = new Range(doc, index, index); Index = index; }
        public Range Range { get; }
        public int Index { get; }
    }

    /// <summary>A run of whole sections; its text has a "\r" after each paragraph and "\f" at a section break.</summary>
    public class Range
    {
        readonly Document doc;
        readonly int first, last;

        internal Range(Document doc, int first, int last) { this.doc = doc; this.first = first; this.last = last; }

        public string Text
        {
            get => string.Join("\f", doc.sections.Skip(first - 1).Take(last - first + 1).Select(p => string.Concat(p.Select(l => l + "\r"))));
            set
            {
                doc.RefuseIfProtected();
                var texts = value.Replace("\r\n", "\r").Replace('\n', '\r').Split('\f');
                doc.sections.RemoveRange(first - 1, last - first + 1);
                doc.sections.InsertRange(first - 1, texts.Select(t => t.TrimEnd('\r').Split('\r').ToList()));
            }
        }
    }

    public class Selection
    {
        readonly Application app;
        Document doc;
        internal int section = 1;

        internal Selection(Application app) { this.app = app; }

        internal void MoveTo(Document doc, int section) { this.doc = doc; this.section = section; }

        /// <summary>The host puts the caret into a section with this.</summary>
        public void SetSection(int section) => MoveTo(app.ActiveDocument, section);

        public int SectionIndex => section;

        /// <summary>The inline shape that was last selected, if the selection is on one.</summary>
        public InlineShape SelectedShape { get; internal set; }

        public WdStoryType StoryType => WdStoryType.wdMainTextStory;

        public InlineShapes InlineShapes => new InlineShapes(app.ActiveDocument, this);
    }

    public class InlineShapes : IEnumerable
    {
        readonly Document doc;
        readonly Selection at;

        internal InlineShapes(Document doc, Selection at) { this.doc = doc; this.at = at; }

        /// <summary>
        /// Count and the items always cover the whole document, even when reached through
        /// Selection, unlike Word, where Selection.InlineShapes holds only the shapes inside the
        /// selection.
        /// </summary>
        public int Count => doc.shapes.Count;

        [IndexerName("Item")]
        public InlineShape this[int Index] => doc.shapes[Index - 1];

        /// <summary>Creates the control by its class name and puts it at the selection (or at Range's section).</summary>
        public InlineShape AddOLEObject(object ClassType = null, object FileName = null, object LinkToFile = null,
            object DisplayAsIcon = null, object IconFileName = null, object IconIndex = null, object IconLabel = null, object Range = null)
        {
            // Range, FileName and the link and icon arguments are never read: the shape goes into
            // the selection's section or, for the document's own collection, into the last
            // section.
            int section = at?.section ?? doc.sections.Count;
            return doc.AddShape((string)ClassType, Math.Min(section, doc.sections.Count));
        }

        public IEnumerator GetEnumerator() => doc.shapes.ToList().GetEnumerator();
    }

    public class InlineShape
    {
        readonly Document doc;
        internal int section;

        internal InlineShape(Document doc, string classType, int section)
        {
            this.doc = doc;
            this.section = section;
            OLEFormat = new OLEFormat(classType, Embedding.Create(classType, doc, "Word"));
        }

        public WdInlineShapeType Type => WdInlineShapeType.wdInlineShapeEmbeddedOLEObject;
        public OLEFormat OLEFormat { get; }
        public string AlternativeText { get; set; } = "";

        /// <summary>The section that the field stands in.</summary>
        public int SectionIndex => section;

        public void Select()
        {
            doc.Application.Selection.MoveTo(doc, section);
            doc.Application.Selection.SelectedShape = this;
            doc.Application.ScreenRefresh();
        }
    }

    public class OLEFormat
    {
        internal OLEFormat(string classType, object control) { ClassType = classType; Object = control; }

        public string ClassType { get; }
        public string ProgID => ClassType;
        public object Object { get; }

        public void DoVerb(object VerbIndex = null) => Embedding.DoVerb(Object, Convert.ToInt32(VerbIndex ?? 0));
    }
}
