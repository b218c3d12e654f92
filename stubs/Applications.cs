// Stand-ins for the five Office applications that the control hosts (Word, Excel, PowerPoint,
// Visio, Project). No Office exists on this machine: each class keeps the document, window and
// print state that the control's stand-in (EDOffice.cs) sets and reads, plus the members that
// HostOffice's Automating button calls late bound (Word: Selection.TypeText; Excel: the workbook's
// Worksheets(1).Range("A2").Value). Made by Interaction.CreateObject through their ProgIds.
namespace OfficeStandIns
{
    using System;
    using System.Collections.Generic;
    using System.IO;
    using System.Linq;
    using System.Runtime.InteropServices;
    using System.Text;

    /// <summary>A print job that an application was handed.</summary>
    public class PrintJob
    {
        public string Printer;
        public int[] Pages;
        public int Copies;
    }

    /// <summary>What every application stand-in keeps: its document, printer, preview and view.</summary>
    public abstract class OfficeApplication
    {
        public OfficeDocument ActiveDocument;
        public string ActivePrinter = "";
        public List<PrintJob> PrintJobs = new List<PrintJob>();
        public bool PrintPreview;
        public int Hwnd;
        public int ZoomFitType;
        public int Zoom = 100;
        public bool ShowMenubar = true;
        public bool ShowRibbonTitlebar = true;
        public bool RightClickMenuDisabled;
        public int Width;
        public int Height;
        public HashSet<string> HiddenToolbars = new HashSet<string>();
        public Dictionary<int, bool[]> ToolbarButtons = new Dictionary<int, bool[]>();
        public HashSet<EDOfficeLib.CommandType> DisabledCommands = new HashSet<EDOfficeLib.CommandType>();

        public string Version
        {
            get { return "16.0"; }
        }

        /// <summary>An empty document of this application's kind.</summary>
        public abstract OfficeDocument NewDocument();
    }

    /// <summary>What every document keeps. Its content is written and read as plain UTF-8 text.</summary>
    public abstract class OfficeDocument
    {
        public string FullName = "";
        public bool Saved = true;
        public int Protection = -1;
        public string Password = "";
        public Dictionary<string, string> Values = new Dictionary<string, string>();

        public abstract string Content { get; set; }

        public virtual int PageCount
        {
            get { return 1; }
        }

        public virtual int CurrentPage
        {
            get { return 1; }
        }
    }

    /// <summary>Visio's and Project's documents: their text, nothing more.</summary>
    public class TextDocument : OfficeDocument
    {
        private string text = "";

        public override string Content
        {
            get { return text; }
            set { text = value; }
        }
    }

    [ProgId("Word.Application")]
    public class WordApplication : OfficeApplication
    {
        public bool DisplayRulers = true;
        public bool DisableSaveHotKey;
        public bool DisablePrintHotKey;
        public bool DisableCopyHotKey;
        public bool DisableDragAndDrop;

        public WordSelection Selection
        {
            get { return new WordSelection((WordDocument)ActiveDocument); }
        }

        public override OfficeDocument NewDocument()
        {
            return new WordDocument();
        }
    }

    /// <summary>The cursor of a Word document, for late-bound callers.</summary>
    public class WordSelection
    {
        private WordDocument document;

        public WordSelection(WordDocument document)
        {
            this.document = document;
        }

        public void TypeText(string text)
        {
            document.Replace(document.Cursor, 0, text);
        }
    }

    public class Bookmark
    {
        public string Name;
        public int Start;
        public int Length;
    }

    /// <summary>A tracked change: Length characters at Start stand where OldText stood.</summary>
    public class Revision
    {
        public int Start;
        public int Length;
        public string OldText;
        public string Author;
        public DateTime Date;
    }

    /// <summary>
    /// A Word document: its text, where a form feed is a page break and a line feed ends a line,
    /// the cursor, bookmarks, revisions and pictures.
    /// </summary>
    public class WordDocument : OfficeDocument
    {
        public StringBuilder Text = new StringBuilder();
        public int Cursor;
        public int SelectionLength;
        public bool TrackRevisions;
        public bool ShowRevisions = true;
        public List<Bookmark> Bookmarks = new List<Bookmark>();
        public List<Revision> Revisions = new List<Revision>();
        public List<string> InlineShapes = new List<string>();
        public List<string> Shapes = new List<string>();

        public override string Content
        {
            get { return Text.ToString(); }
            set { Text = new StringBuilder(value); }
        }

        public override int PageCount
        {
            get { return Content.Count(c => c == '\f') + 1; }
        }

        public override int CurrentPage
        {
            get { return Content.Substring(0, Cursor).Count(c => c == '\f') + 1; }
        }

        /// <summary>The offsets at which each line (or page, with '\f') starts.</summary>
        public List<int> Starts(params char[] separators)
        {
            List<int> starts = new List<int> { 0 };
            for (int i = 0; i < Text.Length; i++)
            {
                if (separators.Contains(Text[i]))
                {
                    starts.Add(i + 1);
                }
            }
            return starts;
        }

        /// <summary>
        /// Puts text in place of the length characters at start. Later positions move with the
        /// text, the cursor ends after what went in, and a tracked change becomes a revision.
        /// </summary>
        public void Replace(int start, int length, string text)
        {
            string oldText = Text.ToString(start, length);
            ReplaceUntracked(start, length, text);
            if (TrackRevisions)
            {
                Revisions.Add(new Revision { Start = start, Length = text.Length, OldText = oldText, Author = Environment.UserName, Date = DateTime.Now });
            }
        }

        public void ReplaceUntracked(int start, int length, string text)
        {
            Text.Remove(start, length).Insert(start, text);
            int delta = text.Length - length;
            foreach (Bookmark bookmark in Bookmarks)
            {
                int end = Move(bookmark.Start + bookmark.Length, start, length, delta, false);
                bookmark.Start = Move(bookmark.Start, start, length, delta, true);
                bookmark.Length = Math.Max(0, end - bookmark.Start);
            }
            foreach (Revision revision in Revisions)
            {
                revision.Start = Move(revision.Start, start, length, delta, true);
            }
            Cursor = start + text.Length;
            SelectionLength = 0;
            Saved = false;
        }

        /// <summary>
        /// Where a position goes when length characters at start become delta more. Text put in
        /// just at a position moves it along when it starts something, and not when it ends one.
        /// </summary>
        private static int Move(int position, int start, int length, int delta, bool starts)
        {
            if (position > start + length || (position == start + length && (starts || length > 0)))
            {
                return position + delta;
            }
            return Math.Min(position, start + length + delta);
        }
    }

    [ProgId("Excel.Application")]
    public class ExcelApplication : OfficeApplication
    {
        public bool DisplayGridlines = true;

        public override OfficeDocument NewDocument()
        {
            Workbook workbook = new Workbook();
            workbook.AddSheet(0);
            return workbook;
        }
    }

    /// <summary>A workbook: its sheets, one of them active. A page a sheet.</summary>
    public class Workbook : OfficeDocument
    {
        public List<Worksheet> Sheets = new List<Worksheet>();
        public Worksheet ActiveSheet;

        /// <summary>The sheet at a 1-based index, as in Office.</summary>
        public Worksheet Worksheets(int index)
        {
            return Sheets[index - 1];
        }

        /// <summary>Inserts a new sheet before the 0-based position.</summary>
        public Worksheet AddSheet(int position)
        {
            int number = 1;
            while (Sheets.Any(s => s.Name == "Sheet" + number))
            {
                number++;
            }
            Worksheet sheet = new Worksheet { Name = "Sheet" + number, Workbook = this };
            Sheets.Insert(position, sheet);
            if (ActiveSheet == null)
            {
                ActiveSheet = sheet;
            }
            return sheet;
        }

        public override int PageCount
        {
            get { return Sheets.Count; }
        }

        public override int CurrentPage
        {
            get { return Sheets.IndexOf(ActiveSheet) + 1; }
        }

        /// <summary>One block a sheet, split by a form feed; a line a row, a tab between cells.</summary>
        public override string Content
        {
            get { return string.Join("\f", Sheets.Select(s => s.ToText(1, 1))); }
            set
            {
                Sheets.Clear();
                ActiveSheet = null;
                foreach (string block in value.Split('\f'))
                {
                    AddSheet(Sheets.Count).Paste(1, 1, block);
                }
            }
        }
    }

    public class Worksheet
    {
        public string Name;
        public Workbook Workbook;
        public Dictionary<Tuple<int, int>, string> Cells = new Dictionary<Tuple<int, int>, string>();
        public Dictionary<int, double> RowHeights = new Dictionary<int, double>();
        public Dictionary<int, double> ColumnWidths = new Dictionary<int, double>();
        public SortedSet<int> RowBreaks = new SortedSet<int>();
        public SortedSet<int> ColumnBreaks = new SortedSet<int>();

        public string GetValue(int column, int row)
        {
            string value;
            return Cells.TryGetValue(Tuple.Create(column, row), out value) ? value : "";
        }

        public void SetValue(int column, int row, string value)
        {
            if (string.IsNullOrEmpty(value))
            {
                Cells.Remove(Tuple.Create(column, row));
            }
            else
            {
                Cells[Tuple.Create(column, row)] = value;
            }
            Workbook.Saved = false;
        }

        /// <summary>A cell by its A1 address, for late-bound callers.</summary>
        public Range Range(string address)
        {
            string letters = new string(address.TakeWhile(char.IsLetter).ToArray()).ToUpperInvariant();
            int column = letters.Aggregate(0, (n, c) => n * 26 + (c - 'A' + 1));
            return new Range { Sheet = this, Column = column, Row = int.Parse(address.Substring(letters.Length)) };
        }

        /// <summary>Tab-separated rows from the given top-left cell to the last used one.</summary>
        public string ToText(int firstColumn, int firstRow)
        {
            if (Cells.Count == 0)
            {
                return "";
            }
            int lastColumn = Cells.Keys.Max(k => k.Item1);
            int lastRow = Cells.Keys.Max(k => k.Item2);
            StringBuilder text = new StringBuilder();
            for (int row = firstRow; row <= lastRow; row++)
            {
                List<string> values = new List<string>();
                for (int column = firstColumn; column <= lastColumn; column++)
                {
                    values.Add(GetValue(column, row));
                }
                text.Append(string.Join("\t", values)).Append('\n');
            }
            return text.ToString();
        }

        /// <summary>Tab and line separated text into the cells from the given one on.</summary>
        public void Paste(int column, int row, string text)
        {
            text = text.Replace("\r\n", "\n");
            if (text.EndsWith("\n"))
            {
                text = text.Substring(0, text.Length - 1);
            }
            if (text.Length == 0)
            {
                return;
            }
            string[] lines = text.Split('\n');
            for (int r = 0; r < lines.Length; r++)
            {
                string[] values = lines[r].Split('\t');
                for (int c = 0; c < values.Length; c++)
                {
                    SetValue(column + c, row + r, values[c]);
                }
            }
        }

        /// <summary>
        /// Moves the cells, sizes and page breaks at or past index (a row, or a column) by delta;
        /// a deletion drops those at index itself.
        /// </summary>
        public void Shift(bool rows, int index, int delta)
        {
            Func<int, bool> kept = at => !(delta < 0 && at == index);
            Func<int, int> moved = at => at >= index ? at + delta : at;
            Cells = Cells.Where(c => kept(rows ? c.Key.Item2 : c.Key.Item1)).ToDictionary(
                c => rows ? Tuple.Create(c.Key.Item1, moved(c.Key.Item2)) : Tuple.Create(moved(c.Key.Item1), c.Key.Item2), c => c.Value);
            if (rows)
            {
                RowHeights = RowHeights.Where(h => kept(h.Key)).ToDictionary(h => moved(h.Key), h => h.Value);
                RowBreaks = new SortedSet<int>(RowBreaks.Where(kept).Select(moved));
            }
            else
            {
                ColumnWidths = ColumnWidths.Where(w => kept(w.Key)).ToDictionary(w => moved(w.Key), w => w.Value);
                ColumnBreaks = new SortedSet<int>(ColumnBreaks.Where(kept).Select(moved));
            }
            Workbook.Saved = false;
        }
    }

    /// <summary>One cell, for late-bound callers.</summary>
    public class Range
    {
        public Worksheet Sheet;
        public int Column;
        public int Row;

        public object Value
        {
            get { return Sheet.GetValue(Column, Row); }
            set { Sheet.SetValue(Column, Row, Convert.ToString(value)); }
        }
    }

    [ProgId("PowerPoint.Application")]
    public class PowerPointApplication : OfficeApplication
    {
        public int ViewType = 1;

        public override OfficeDocument NewDocument()
        {
            Presentation presentation = new Presentation();
            presentation.Slides.Add("");
            return presentation;
        }
    }

    /// <summary>A presentation: a line of text a slide, and its slide show.</summary>
    public class Presentation : OfficeDocument
    {
        public List<string> Slides = new List<string>();
        public int StartingSlide = 1;
        public int EndingSlide;
        public bool LoopUntilStopped;
        /// <summary>The slide the show is on; 0 when no show runs.</summary>
        public int ShowPosition;

        public override string Content
        {
            get { return string.Join("\n", Slides); }
            set { Slides = value.Replace("\r\n", "\n").Split('\n').ToList(); }
        }

        public override int PageCount
        {
            get { return Slides.Count; }
        }

        public override int CurrentPage
        {
            get { return Math.Max(ShowPosition, 1); }
        }
    }

    [ProgId("Visio.Application")]
    public class VisioApplication : OfficeApplication
    {
        public override OfficeDocument NewDocument()
        {
            return new TextDocument();
        }
    }

    [ProgId("MSProject.Application")]
    public class ProjectApplication : OfficeApplication
    {
        public override OfficeDocument NewDocument()
        {
            return new TextDocument();
        }
    }
}
