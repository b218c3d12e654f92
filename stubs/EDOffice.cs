// Stand-in for the EDOffice ActiveX control that AxEDOffice wraps. No machine here has COM, the
// control or Office, so this managed class takes the control's place: Interaction.CreateObject
// makes it through its ProgId, it implements _DEDOffice on the application stand-ins of
// Applications.cs, and it raises the control's events on the sinks advised on its connection
// point. Documents are kept as plain UTF-8 text; no Office file format and no renderer is rebuilt.
namespace OfficeStandIns
{
    using System;
    using System.Collections.Generic;
    using System.Drawing;
    using System.Drawing.Imaging;
    using System.Globalization;
    using System.IO;
    using System.Linq;
    using System.Net;
    using System.Reflection;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using System.Text;
    using System.Text.RegularExpressions;
    using System.Windows.Forms;
    using EDOfficeLib;
    using Microsoft.VisualBasic;

    [ProgId("EDOfficeLib.EDOffice")]
    public class EDOffice : _DEDOffice, IConnectionPointContainer
    {
        // The error kinds that GetErrorCode reports for the last refused call.
        public const int ErrorNone = 0;
        public const int ErrorNoDocument = 1;
        public const int ErrorWrongType = 2;
        public const int ErrorBadArgument = 3;
        public const int ErrorMissingFile = 4;
        public const int ErrorNetwork = 5;
        public const int ErrorRefused = 6;

        private int errorCode;
        private OfficeApplication application;
        private string progId;
        private bool printDisabled;
        private bool saveAsDisabled;
        private EventPoint eventPoint;
        private List<KeyValuePair<string, string>> postStrings = new List<KeyValuePair<string, string>>();
        private List<KeyValuePair<string, string>> postFiles = new List<KeyValuePair<string, string>>();
        private string ftpUrl;
        private NetworkCredential ftpCredential;

        public EDOffice()
        {
            eventPoint = new EventPoint(this);
            Toolbars = true;
            LicenseName = "";
            LicenseCode = "";
        }

        public bool Toolbars { get; set; }
        public string LicenseName { get; set; }
        public string LicenseCode { get; set; }
        public uint BorderColor { get; set; }
        public int BorderStyle { get; set; }

        private OfficeDocument Document
        {
            get { return application == null ? null : application.ActiveDocument; }
        }

        private bool Ok()
        {
            errorCode = ErrorNone;
            return true;
        }

        private bool Fail(int code)
        {
            errorCode = code;
            return false;
        }

        /// <summary>Whether an optional argument was given: the short overloads pass Missing.Value.</summary>
        private static bool Given(object value)
        {
            return value != null && !(value is Missing);
        }

        /// <summary>An optional whole number: fallback when not given, null when it is no number.</summary>
        private static int? Number(object value, int fallback)
        {
            int number;
            if (!Given(value))
            {
                return fallback;
            }
            return int.TryParse(Convert.ToString(value, CultureInfo.InvariantCulture), out number) ? number : (int?)null;
        }

        /// <summary>The open document if it is a T, else null with the reason in the error code.</summary>
        private T Doc<T>() where T : OfficeDocument
        {
            if (Document == null)
            {
                errorCode = ErrorNoDocument;
                return null;
            }
            T document = Document as T;
            if (document == null)
            {
                errorCode = ErrorWrongType;
            }
            return document;
        }

        /// <summary>As Doc, and null too while the document is protected.</summary>
        private T Editable<T>() where T : OfficeDocument
        {
            T document = Doc<T>();
            if (document != null && document.Protection >= 0)
            {
                errorCode = ErrorRefused;
                return null;
            }
            return document;
        }

        private void Raise(Action<_DEDOfficeEvents> raise)
        {
            foreach (_DEDOfficeEvents sink in eventPoint.Sinks.Values.ToList())
            {
                raise(sink);
            }
        }

        // Documents

        /// <summary>Makes the application for progId, unless it runs already; false for an unknown one.</summary>
        private bool Launch(string id)
        {
            if (application == null || progId != id)
            {
                OfficeApplication made = null;
                try
                {
                    made = Interaction.CreateObject(id, "") as OfficeApplication;
                }
                catch (Exception)
                {
                }
                if (made == null)
                {
                    return Fail(ErrorBadArgument);
                }
                if (Document != null)
                {
                    CloseDoc(false);
                }
                application = made;
                progId = id;
            }
            else if (Document != null)
            {
                CloseDoc(false);
            }
            return true;
        }

        private bool Start(string id, object template)
        {
            string content = null;
            if (Given(template) && Convert.ToString(template) != "")
            {
                if (!File.Exists(Convert.ToString(template)))
                {
                    return Fail(ErrorMissingFile);
                }
                content = File.ReadAllText(Convert.ToString(template));
            }
            if (!Launch(id))
            {
                return false;
            }
            OfficeDocument document = application.NewDocument();
            if (content != null)
            {
                document.Content = content;
                document.Saved = true;
            }
            application.ActiveDocument = document;
            Raise(s => s.NewDocument());
            return Ok();
        }

        public bool CreateNew(string progId)
        {
            return Start(progId, null);
        }

        public bool NewWord(object templatePath, object newTemplate)
        {
            return Start("Word.Application", templatePath);
        }

        public bool NewExcel(object template)
        {
            return Start("Excel.Application", template);
        }

        public bool NewPowerPoint(int withWindow)
        {
            return Start("PowerPoint.Application", null);
        }

        public bool NewVisio(string templatePath)
        {
            return Start("Visio.Application", templatePath);
        }

        public bool NewProject(object summaryInfo, object template, object fileNewDialog, object fileNewWorkpane)
        {
            return Start("MSProject.Application", template);
        }

        private static string ProgIdOf(string fileName)
        {
            switch (Path.GetExtension(fileName).ToLowerInvariant())
            {
                case ".doc": case ".docx": case ".txt": case ".rtf": return "Word.Application";
                case ".xls": case ".xlsx": case ".csv": return "Excel.Application";
                case ".ppt": case ".pptx": return "PowerPoint.Application";
                case ".vsd": case ".vsdx": return "Visio.Application";
                case ".mpp": return "MSProject.Application";
                default: return null;
            }
        }

        public bool Open(string fileName, object progId)
        {
            if (string.IsNullOrEmpty(fileName) || !File.Exists(fileName))
            {
                return Fail(ErrorMissingFile);
            }
            string id = Given(progId) && Convert.ToString(progId) != "" ? Convert.ToString(progId) : ProgIdOf(fileName);
            if (id == null)
            {
                return Fail(ErrorBadArgument);
            }
            if (!Launch(id))
            {
                return false;
            }
            Raise(s => s.BeforeDocumentOpened());
            OfficeDocument document = application.NewDocument();
            document.Content = File.ReadAllText(fileName);
            document.FullName = Path.GetFullPath(fileName);
            document.Saved = true;
            application.ActiveDocument = document;
            Raise(s => s.DocumentOpened());
            return Ok();
        }

        public bool OpenWord(string fileName, object confirmConversions, object readOnly, object addToRecentFiles, object passwordDocument, object passwordTemplate, object revert, object writePasswordDocument, object writePasswordTemplate, object format)
        {
            return Open(fileName, "Word.Application");
        }

        public bool OpenExcel(string fileName, object updateLinks, object readOnly, object format, object password, object writeResPassword, object ignoreReadOnlyRecommended, object origin, object delimiter, object editable, object notify, object converter, object addToMru)
        {
            return Open(fileName, "Excel.Application");
        }

        public bool OpenPowerPoint(string fileName, int readOnly, int untitled, int withWindow)
        {
            return Open(fileName, "PowerPoint.Application");
        }

        public bool OpenVisio(string fileName, short flags)
        {
            return Open(fileName, "Visio.Application");
        }

        public bool OpenProject(object name, object readOnly, object merge, object taskInformation, object table, object sheet, object noAuto, object userID, object databasePassWord, object formatID, object map, object openPool, object password, object writeResPassword, object ignoreReadOnlyRecommended, object xMLName)
        {
            return Open(Given(name) ? Convert.ToString(name) : null, "MSProject.Application");
        }

        private bool Write(OfficeDocument document, string path)
        {
            Raise(s => s.BeforeDocumentSaved());
            try
            {
                File.WriteAllText(path, document.Content, new UTF8Encoding(false));
            }
            catch (Exception)
            {
                return Fail(ErrorMissingFile);
            }
            document.FullName = Path.GetFullPath(path);
            document.Saved = true;
            return Ok();
        }

        public bool Save()
        {
            OfficeDocument document = Doc<OfficeDocument>();
            if (document == null)
            {
                return false;
            }
            return document.FullName == "" ? Fail(ErrorBadArgument) : Write(document, document.FullName);
        }

        public bool SaveAs(string filePath, object fileFormat)
        {
            OfficeDocument document = Doc<OfficeDocument>();
            if (document == null)
            {
                return false;
            }
            if (saveAsDisabled)
            {
                return Fail(ErrorRefused);
            }
            return string.IsNullOrEmpty(filePath) ? Fail(ErrorBadArgument) : Write(document, filePath);
        }

        public bool CloseDoc(object saveChanges)
        {
            if (Doc<OfficeDocument>() == null)
            {
                return false;
            }
            if (Given(saveChanges) && Convert.ToBoolean(saveChanges) && !Save())
            {
                return false;
            }
            Raise(s => s.BeforeDocumentClosed());
            application.ActiveDocument = null;
            return Ok();
        }

        public bool IsOpened()
        {
            return Document != null;
        }

        public bool IsDirty()
        {
            return Document != null && !Document.Saved;
        }

        public string GetDocumentName()
        {
            return Document == null ? "" : Path.GetFileName(Document.FullName);
        }

        public string GetDocumentFullName()
        {
            return Document == null ? "" : Document.FullName;
        }

        public string GetCurrentProgID()
        {
            return Document == null ? "" : progId;
        }

        public object ActiveDocument()
        {
            return Document;
        }

        public object GetApplication()
        {
            return application;
        }

        public bool IsOfficeInstalled(string progId)
        {
            try
            {
                return Interaction.CreateObject(progId, "") is OfficeApplication;
            }
            catch (Exception)
            {
                return Fail(ErrorBadArgument);
            }
        }

        public string GetOfficeVersion()
        {
            if (application == null)
            {
                Fail(ErrorNoDocument);
                return "";
            }
            return application.Version;
        }

        public void ExitOfficeApp()
        {
            application = null;
            progId = null;
        }

        public void SetAppFocus()
        {
            if (application == null)
            {
                Fail(ErrorNoDocument);
                return;
            }
            Raise(s => s.WindowActivate());
        }

        public int GetOfficeHwnd()
        {
            return application == null ? 0 : application.Hwnd;
        }

        private const string DefaultFilter = "Office documents|*.doc;*.docx;*.txt;*.rtf;*.xls;*.xlsx;*.csv;*.ppt;*.pptx;*.vsd;*.vsdx;*.mpp|All files|*.*";

        public bool OpenFileDialog(object filter)
        {
            using (System.Windows.Forms.OpenFileDialog dialog = new System.Windows.Forms.OpenFileDialog())
            {
                dialog.Filter = Given(filter) ? Convert.ToString(filter) : DefaultFilter;
                if (dialog.ShowDialog() != DialogResult.OK)
                {
                    return Fail(ErrorRefused);
                }
                return Open(dialog.FileName, Missing.Value);
            }
        }

        public bool SaveFileDialog(object filter)
        {
            if (Doc<OfficeDocument>() == null)
            {
                return false;
            }
            if (saveAsDisabled)
            {
                return Fail(ErrorRefused);
            }
            using (System.Windows.Forms.SaveFileDialog dialog = new System.Windows.Forms.SaveFileDialog())
            {
                dialog.Filter = Given(filter) ? Convert.ToString(filter) : DefaultFilter;
                if (dialog.ShowDialog() != DialogResult.OK)
                {
                    return Fail(ErrorRefused);
                }
                return SaveAs(dialog.FileName, Missing.Value);
            }
        }

        public void AboutBox()
        {
            MessageBox.Show("EDOffice control (stand-in) version " + GetType().Assembly.GetName().Version, "About EDOffice");
        }

        // Printing and view

        /// <summary>The pages of a string such as "1,3-5"; null when it is not one.</summary>
        private static List<int> PagesOf(string pages)
        {
            List<int> list = new List<int>();
            foreach (string part in pages.Split(','))
            {
                string[] ends = part.Split('-');
                int from, to;
                if (ends.Length > 2 || !int.TryParse(ends[0].Trim(), out from) || !int.TryParse(ends[ends.Length - 1].Trim(), out to) || from > to)
                {
                    return null;
                }
                list.AddRange(Enumerable.Range(from, to - from + 1));
            }
            return list;
        }

        public bool PrintOut(WdPrintOutRange printRange, object fromPage, object toPage, object pages, object copies)
        {
            OfficeDocument document = Doc<OfficeDocument>();
            if (document == null)
            {
                return false;
            }
            if (printDisabled)
            {
                return Fail(ErrorRefused);
            }
            int count = document.PageCount;
            List<int> list = null;
            if (printRange == WdPrintOutRange.wdPrintAllDocument)
            {
                list = Enumerable.Range(1, count).ToList();
            }
            else if (printRange == WdPrintOutRange.wdPrintCurrentPage)
            {
                list = new List<int> { document.CurrentPage };
            }
            else if (printRange == WdPrintOutRange.wdPrintFromTo)
            {
                int? from = Number(fromPage, 1), to = Number(toPage, count);
                if (from != null && to != null && from <= to)
                {
                    list = Enumerable.Range(from.Value, to.Value - from.Value + 1).ToList();
                }
            }
            else if (printRange == WdPrintOutRange.wdPrintRangeOfPages && Given(pages))
            {
                list = PagesOf(Convert.ToString(pages));
            }
            int? copyCount = Number(copies, 1);
            if (list == null || list.Any(p => p < 1 || p > count) || copyCount == null || copyCount < 1)
            {
                return Fail(ErrorBadArgument);
            }
            Raise(s => s.DocumentBeforePrint());
            // This stub sends nothing to a printer. It only adds the job, with its page list and
            // copy count, to the application's PrintJobs. The real control has the Office
            // application print the document.
            application.PrintJobs.Add(new PrintJob { Printer = application.ActivePrinter, Pages = list.ToArray(), Copies = copyCount.Value });
            return Ok();
        }

        public bool PrintDialog()
        {
            OfficeDocument document = Doc<OfficeDocument>();
            if (document == null)
            {
                return false;
            }
            if (printDisabled)
            {
                return Fail(ErrorRefused);
            }
            using (System.Windows.Forms.PrintDialog dialog = new System.Windows.Forms.PrintDialog())
            {
                dialog.AllowSomePages = true;
                dialog.PrinterSettings.MinimumPage = 1;
                dialog.PrinterSettings.MaximumPage = document.PageCount;
                dialog.PrinterSettings.FromPage = 1;
                dialog.PrinterSettings.ToPage = document.PageCount;
                if (dialog.ShowDialog() != DialogResult.OK)
                {
                    return Fail(ErrorRefused);
                }
                System.Drawing.Printing.PrinterSettings settings = dialog.PrinterSettings;
                if (!string.IsNullOrEmpty(settings.PrinterName))
                {
                    application.ActivePrinter = settings.PrinterName;
                }
                if (settings.PrintRange == System.Drawing.Printing.PrintRange.SomePages)
                {
                    return PrintOut(WdPrintOutRange.wdPrintFromTo, settings.FromPage, settings.ToPage, Missing.Value, (int)settings.Copies);
                }
                return PrintOut(WdPrintOutRange.wdPrintAllDocument, Missing.Value, Missing.Value, Missing.Value, (int)settings.Copies);
            }
        }

        public string GetActivePrinter()
        {
            if (application == null)
            {
                Fail(ErrorNoDocument);
                return "";
            }
            return application.ActivePrinter;
        }

        public void SetActivePrinter(string printerName)
        {
            if (application == null)
            {
                Fail(ErrorNoDocument);
                return;
            }
            application.ActivePrinter = printerName;
        }

        public bool PrintPreview()
        {
            if (Doc<OfficeDocument>() == null)
            {
                return false;
            }
            // This stub only sets a flag and opens no preview window. The real control switches
            // the hosted Office application into its print preview.
            application.PrintPreview = true;
            return Ok();
        }

        public bool PrintPreviewExit()
        {
            if (Doc<OfficeDocument>() == null)
            {
                return false;
            }
            if (!application.PrintPreview)
            {
                return Fail(ErrorBadArgument);
            }
            application.PrintPreview = false;
            return Ok();
        }

        public bool DisplayRuler(bool show)
        {
            if (Doc<WordDocument>() == null)
            {
                return false;
            }
            ((WordApplication)application).DisplayRulers = show;
            return Ok();
        }

        public bool DisplayGridline(bool show)
        {
            if (Doc<Workbook>() == null)
            {
                return false;
            }
            ((ExcelApplication)application).DisplayGridlines = show;
            return Ok();
        }

        public bool SwitchViewType(int viewType)
        {
            if (Doc<Presentation>() == null)
            {
                return false;
            }
            if (viewType < 1)
            {
                return Fail(ErrorBadArgument);
            }
            ((PowerPointApplication)application).ViewType = viewType;
            return Ok();
        }

        public bool ViewZoomTo(int fitType, object zoomFactor)
        {
            if (Doc<OfficeDocument>() == null)
            {
                return false;
            }
            int? zoom = Number(zoomFactor, application.Zoom);
            if (fitType < 0 || zoom == null || zoom < 10 || zoom > 500)
            {
                return Fail(ErrorBadArgument);
            }
            application.ZoomFitType = fitType;
            application.Zoom = zoom.Value;
            return Ok();
        }

        public void ShowMenubar(bool show)
        {
            if (application == null)
            {
                Fail(ErrorNoDocument);
                return;
            }
            application.ShowMenubar = show;
        }

        public void ShowRibbonTitlebar(bool show)
        {
            if (application == null)
            {
                Fail(ErrorNoDocument);
                return;
            }
            application.ShowRibbonTitlebar = show;
        }

        public bool DisableViewRightClickMenu(bool disable)
        {
            if (Doc<OfficeDocument>() == null)
            {
                return false;
            }
            application.RightClickMenuDisabled = disable;
            return Ok();
        }

        public void DisableStandardCommand(CommandType cmdType, bool disable)
        {
            if (application == null || !Enum.IsDefined(typeof(CommandType), cmdType))
            {
                Fail(application == null ? ErrorNoDocument : ErrorBadArgument);
                return;
            }
            if (disable)
            {
                application.DisabledCommands.Add(cmdType);
            }
            else
            {
                application.DisabledCommands.Remove(cmdType);
            }
        }

        public bool DisableFileCommand(WdUIType uIType, bool disable)
        {
            if (uIType == WdUIType.wdUIDisablePrint)
            {
                printDisabled = disable;
            }
            else if (uIType == WdUIType.wdUIDisableSaveAs)
            {
                saveAsDisabled = disable;
            }
            else
            {
                return Fail(ErrorBadArgument);
            }
            return Ok();
        }

        public bool UpdateOffice2003ToolbarButton(int officeID, bool visible, bool enabled)
        {
            if (Doc<OfficeDocument>() == null)
            {
                return false;
            }
            if (officeID < 1)
            {
                return Fail(ErrorBadArgument);
            }
            application.ToolbarButtons[officeID] = new bool[] { visible, enabled };
            return Ok();
        }

        public bool InvisibleOffice2003Toolbar(string toolbarName)
        {
            if (Doc<OfficeDocument>() == null)
            {
                return false;
            }
            if (string.IsNullOrEmpty(toolbarName))
            {
                return Fail(ErrorBadArgument);
            }
            application.HiddenToolbars.Add(toolbarName);
            return Ok();
        }

        public bool SetComponentSize(int width, int height)
        {
            if (Doc<OfficeDocument>() == null)
            {
                return false;
            }
            if (width <= 0 || height <= 0)
            {
                return Fail(ErrorBadArgument);
            }
            application.Width = width;
            application.Height = height;
            return Ok();
        }

        private bool WordSetting(Action<WordApplication> set)
        {
            if (Doc<WordDocument>() == null)
            {
                return false;
            }
            set((WordApplication)application);
            return Ok();
        }

        public bool WordDisableSaveHotKey(bool disable)
        {
            return WordSetting(a => a.DisableSaveHotKey = disable);
        }

        public bool WordDisablePrintHotKey(bool disable)
        {
            return WordSetting(a => a.DisablePrintHotKey = disable);
        }

        public bool WordDisableCopyHotKey(bool disable)
        {
            return WordSetting(a => a.DisableCopyHotKey = disable);
        }

        public bool WordDisableDragAndDrop(bool disable)
        {
            return WordSetting(a => a.DisableDragAndDrop = disable);
        }

        // Protection and values

        public bool ProtectDoc(int protectType, object password)
        {
            OfficeDocument document = Doc<OfficeDocument>();
            if (document == null)
            {
                return false;
            }
            if (document.Protection >= 0)
            {
                return Fail(ErrorRefused);
            }
            if (protectType < 0)
            {
                return Fail(ErrorBadArgument);
            }
            document.Protection = protectType;
            document.Password = Given(password) ? Convert.ToString(password) : "";
            return Ok();
        }

        public bool UnProtectDoc(object password)
        {
            OfficeDocument document = Doc<OfficeDocument>();
            if (document == null)
            {
                return false;
            }
            if (document.Protection < 0)
            {
                return Fail(ErrorBadArgument);
            }
            if (document.Password != (Given(password) ? Convert.ToString(password) : ""))
            {
                return Fail(ErrorRefused);
            }
            document.Protection = -1;
            return Ok();
        }

        public bool SetValue(string name, string value)
        {
            OfficeDocument document = Doc<OfficeDocument>();
            if (document == null)
            {
                return false;
            }
            if (string.IsNullOrEmpty(name))
            {
                return Fail(ErrorBadArgument);
            }
            document.Values[name] = value;
            return Ok();
        }

        public int GetErrorCode()
        {
            return errorCode;
        }

        // Word

        /// <summary>Where inDocPos points: the cursor, a character position, or a bookmark's start; -1 for no such place.</summary>
        private static int PositionOf(WordDocument document, object inDocPos)
        {
            if (!Given(inDocPos))
            {
                return document.Cursor;
            }
            if (inDocPos is string)
            {
                Bookmark bookmark = document.Bookmarks.Find(b => b.Name == (string)inDocPos);
                return bookmark == null ? -1 : bookmark.Start;
            }
            int position = Convert.ToInt32(inDocPos);
            return position >= 0 && position <= document.Text.Length ? position : -1;
        }

        /// <summary>Puts text at inDocPos of the open, editable Word document.</summary>
        private bool WordInsert(object inDocPos, Func<WordDocument, string> text)
        {
            WordDocument document = Editable<WordDocument>();
            if (document == null)
            {
                return false;
            }
            int position = PositionOf(document, inDocPos);
            if (position < 0)
            {
                return Fail(ErrorBadArgument);
            }
            string value = text(document);
            if (value == null)
            {
                return false;
            }
            document.Replace(position, 0, value);
            return Ok();
        }

        public bool WordInsertText(string text, object inDocPos)
        {
            return WordInsert(inDocPos, d => text ?? "");
        }

        public bool WordInsertFile(string filePath, object inDocPos)
        {
            return WordInsert(inDocPos, d => File.Exists(filePath) ? File.ReadAllText(filePath) : Missed(ErrorMissingFile));
        }

        private string Missed(int code)
        {
            errorCode = code;
            return null;
        }

        /// <summary>
        /// An inline picture stands in the text as one object character; a floating one is
        /// anchored at the position. Either goes into the document's shapes.
        /// </summary>
        private string Picture(WordDocument document, string filePath, bool inlineObject)
        {
            if (!File.Exists(filePath))
            {
                return Missed(ErrorMissingFile);
            }
            try
            {
                Image.FromFile(filePath).Dispose();
            }
            catch (Exception)
            {
                return Missed(ErrorBadArgument);
            }
            (inlineObject ? document.InlineShapes : document.Shapes).Add(filePath);
            return inlineObject ? "\uFFFC" : "";
        }

        public bool WordInsertPicture(string filePath, bool inlineObject, object inDocPos)
        {
            return WordInsert(inDocPos, d => Picture(d, filePath, inlineObject));
        }

        public bool WordInsertBreak(WdBreakType breakType)
        {
            if (breakType == WdBreakType.wdLineBreak)
            {
                return WordInsert(Missing.Value, d => "\n");
            }
            if (breakType == WdBreakType.wdPageBreak || breakType == WdBreakType.wdSectionBreakNextPage || breakType == WdBreakType.wdSectionBreakContinuous)
            {
                return WordInsert(Missing.Value, d => "\f");
            }
            return Fail(ErrorBadArgument);
        }

        public int WordGetPageCount()
        {
            WordDocument document = Doc<WordDocument>();
            return document == null ? 0 : document.PageCount;
        }

        public int WordGetCurrentPageIndex()
        {
            WordDocument document = Doc<WordDocument>();
            return document == null ? 0 : document.CurrentPage;
        }

        public bool WordGotoItem(WdGoToItem what, WdGoToDirection which, object count, object name)
        {
            WordDocument document = Doc<WordDocument>();
            if (document == null)
            {
                return false;
            }
            if (what == WdGoToItem.wdGoToBookmark)
            {
                Bookmark bookmark = document.Bookmarks.Find(b => Given(name) && b.Name == Convert.ToString(name));
                if (bookmark == null)
                {
                    return Fail(ErrorBadArgument);
                }
                document.Cursor = bookmark.Start;
                document.SelectionLength = bookmark.Length;
                return Ok();
            }
            List<int> starts;
            if (what == WdGoToItem.wdGoToPage)
            {
                starts = document.Starts('\f');
            }
            else if (what == WdGoToItem.wdGoToLine)
            {
                starts = document.Starts('\n', '\f');
            }
            else
            {
                return Fail(ErrorBadArgument);
            }
            int current = starts.FindLastIndex(s => s <= document.Cursor) + 1;
            int? steps = Number(count, 1);
            int? target = null;
            if (which == WdGoToDirection.wdGoToFirst)
            {
                target = steps;
            }
            else if (which == WdGoToDirection.wdGoToLast)
            {
                target = starts.Count;
            }
            else if (which == WdGoToDirection.wdGoToNext)
            {
                target = current + steps;
            }
            else if (which == WdGoToDirection.wdGoToPrevious)
            {
                target = current - steps;
            }
            if (target == null || target < 1 || target > starts.Count)
            {
                return Fail(ErrorBadArgument);
            }
            document.Cursor = starts[target.Value - 1];
            document.SelectionLength = 0;
            return Ok();
        }

        public bool WordReplaceText(string text, string replaceText, bool matchWholeWord, bool matchCase)
        {
            WordDocument document = Editable<WordDocument>();
            if (document == null)
            {
                return false;
            }
            if (string.IsNullOrEmpty(text))
            {
                return Fail(ErrorBadArgument);
            }
            string pattern = matchWholeWord ? @"\b" + Regex.Escape(text) + @"\b" : Regex.Escape(text);
            MatchCollection matches = Regex.Matches(document.Content, pattern, matchCase ? RegexOptions.None : RegexOptions.IgnoreCase);
            if (matches.Count == 0)
            {
                return Fail(ErrorBadArgument);
            }
            foreach (Match match in matches.Cast<Match>().Reverse())
            {
                document.Replace(match.Index, match.Length, replaceText ?? "");
            }
            return Ok();
        }

        public int WordGetBookmarkCount()
        {
            WordDocument document = Doc<WordDocument>();
            return document == null ? 0 : document.Bookmarks.Count;
        }

        public string WordReadBookmarkInfo(int pos, bool nameOrValue)
        {
            WordDocument document = Doc<WordDocument>();
            if (document == null)
            {
                return "";
            }
            if (pos < 1 || pos > document.Bookmarks.Count)
            {
                return Missed(ErrorBadArgument) ?? "";
            }
            Bookmark bookmark = document.Bookmarks[pos - 1];
            return nameOrValue ? bookmark.Name : document.Text.ToString(bookmark.Start, bookmark.Length);
        }

        public bool WordWriteBookmarkInfo(string name, string value)
        {
            WordDocument document = Editable<WordDocument>();
            if (document == null)
            {
                return false;
            }
            if (string.IsNullOrEmpty(name))
            {
                return Fail(ErrorBadArgument);
            }
            value = value ?? "";
            Bookmark bookmark = document.Bookmarks.Find(b => b.Name == name);
            if (bookmark == null)
            {
                int start = document.Cursor;
                document.Replace(start, 0, value);
                document.Bookmarks.Add(new Bookmark { Name = name, Start = start, Length = value.Length });
            }
            else
            {
                int start = bookmark.Start;
                document.Replace(start, bookmark.Length, value);
                bookmark.Start = start;
                bookmark.Length = value.Length;
            }
            return Ok();
        }

        public int WordGetRevisionCount()
        {
            WordDocument document = Doc<WordDocument>();
            return document == null ? 0 : document.Revisions.Count;
        }

        public string WordReadRevisionInfo(int pos, WdRevision revType)
        {
            WordDocument document = Doc<WordDocument>();
            if (document == null)
            {
                return "";
            }
            if (pos < 1 || pos > document.Revisions.Count)
            {
                return Missed(ErrorBadArgument) ?? "";
            }
            Revision revision = document.Revisions[pos - 1];
            switch (revType)
            {
                case WdRevision.wdRevisionAuthor: return revision.Author;
                case WdRevision.wdRevisionDate: return revision.Date.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture);
                case WdRevision.wdRevisionText: return revision.Length == 0 ? revision.OldText : document.Text.ToString(revision.Start, revision.Length);
                case WdRevision.wdRevisionType: return revision.OldText == "" ? "Insert" : revision.Length == 0 ? "Delete" : "Replace";
                default: return Missed(ErrorBadArgument) ?? "";
            }
        }

        /// <summary>Accepting keeps the text as it stands; rejecting puts the old text back.</summary>
        private static void Accept(WordDocument document, Revision revision, bool accept)
        {
            document.Revisions.Remove(revision);
            if (!accept)
            {
                document.ReplaceUntracked(revision.Start, revision.Length, revision.OldText);
            }
            document.Saved = false;
        }

        public bool WordAcceptRevision(int pos, bool accept)
        {
            WordDocument document = Editable<WordDocument>();
            if (document == null)
            {
                return false;
            }
            if (pos < 1 || pos > document.Revisions.Count)
            {
                return Fail(ErrorBadArgument);
            }
            Accept(document, document.Revisions[pos - 1], accept);
            return Ok();
        }

        public bool WordAcceptAllRevisions(bool receipt)
        {
            WordDocument document = Editable<WordDocument>();
            if (document == null)
            {
                return false;
            }
            foreach (Revision revision in document.Revisions.ToList())
            {
                Accept(document, revision, receipt);
            }
            return Ok();
        }

        public bool WordShowRevisions(bool show)
        {
            WordDocument document = Doc<WordDocument>();
            if (document == null)
            {
                return false;
            }
            document.ShowRevisions = show;
            return Ok();
        }

        /// <summary>The lines of a text, each with the line feed that ends it.</summary>
        private static List<string> Lines(string text)
        {
            return Regex.Matches(text, "[^\n]*\n|[^\n]+$").Cast<Match>().Select(m => m.Value).ToList();
        }

        /// <summary>The document takes the target's text, with a revision for each line that differs.</summary>
        public bool WordMergeAndCompare(string targetFilePath)
        {
            WordDocument document = Editable<WordDocument>();
            if (document == null)
            {
                return false;
            }
            if (!File.Exists(targetFilePath))
            {
                return Fail(ErrorMissingFile);
            }
            List<string> before = Lines(document.Content), after = Lines(File.ReadAllText(targetFilePath));
            document.ReplaceUntracked(0, document.Text.Length, string.Concat(after));
            int offset = 0;
            for (int i = 0; i < Math.Max(before.Count, after.Count); i++)
            {
                string oldLine = i < before.Count ? before[i] : "", newLine = i < after.Count ? after[i] : "";
                if (oldLine != newLine)
                {
                    document.Revisions.Add(new Revision { Start = offset, Length = newLine.Length, OldText = oldLine, Author = Environment.UserName, Date = DateTime.Now });
                }
                offset += newLine.Length;
            }
            return Ok();
        }

        /// <summary>The selection, or the whole text when nothing is selected.</summary>
        private static string Selected(WordDocument document)
        {
            return document.SelectionLength > 0 ? document.Text.ToString(document.Cursor, document.SelectionLength) : document.Content;
        }

        public bool WordCopyToClipboard()
        {
            WordDocument document = Doc<WordDocument>();
            if (document == null)
            {
                return false;
            }
            string text = Selected(document);
            if (text == "")
            {
                return Fail(ErrorBadArgument);
            }
            Clipboard.SetText(text);
            return Ok();
        }

        public bool WordCopyToClipboardAsPicture()
        {
            WordDocument document = Doc<WordDocument>();
            if (document == null)
            {
                return false;
            }
            string text = Selected(document);
            Font font = SystemFonts.DefaultFont;
            Size size;
            using (Bitmap measure = new Bitmap(1, 1))
            using (Graphics graphics = Graphics.FromImage(measure))
            {
                size = Size.Ceiling(graphics.MeasureString(text == "" ? " " : text, font));
            }
            // Not disposed: the clipboard keeps the picture and reads it when it is asked for.
            Bitmap picture = new Bitmap(Math.Max(size.Width, 1), Math.Max(size.Height, 1));
            using (Graphics graphics = Graphics.FromImage(picture))
            {
                graphics.Clear(Color.White);
                graphics.DrawString(text, font, Brushes.Black, 0, 0);
            }
            Clipboard.SetImage(picture);
            return Ok();
        }

        public bool WordPasteFromClipboard(object inDocPos)
        {
            return WordInsert(inDocPos, d => Clipboard.ContainsText() ? Clipboard.GetText() : Missed(ErrorBadArgument));
        }

        public bool WordPasteSpecialFromClipboard(WdPasteDataType lFormatType, bool vFloatOverText, object inDocPos)
        {
            if (lFormatType == WdPasteDataType.wdPasteText)
            {
                return WordPasteFromClipboard(inDocPos);
            }
            if (lFormatType != WdPasteDataType.wdPasteBitmap)
            {
                return Fail(ErrorBadArgument);
            }
            return WordInsert(inDocPos, d =>
            {
                Image image = Clipboard.GetImage();
                if (image == null)
                {
                    return Missed(ErrorBadArgument);
                }
                string path = GetTempFilePath("clipboard" + Guid.NewGuid().ToString("N") + ".png");
                image.Save(path, ImageFormat.Png);
                return Picture(d, path, !vFloatOverText);
            });
        }

        // Excel

        private bool SheetChanged(Workbook workbook, Action<Worksheet> change)
        {
            change(workbook.ActiveSheet);
            Raise(s => s.SheetChange());
            return Ok();
        }

        public bool ExcelAddWorkSheet(int index)
        {
            Workbook workbook = Editable<Workbook>();
            if (workbook == null)
            {
                return false;
            }
            int position = index == 0 ? 0 : index == -1 ? workbook.Sheets.Count : index - 1;
            if (position < 0 || position > workbook.Sheets.Count)
            {
                return Fail(ErrorBadArgument);
            }
            workbook.AddSheet(position);
            workbook.Saved = false;
            Raise(s => s.WorkbookNewSheet());
            return Ok();
        }

        public bool ExcelDeleteWorkSheet(int index)
        {
            Workbook workbook = Editable<Workbook>();
            if (workbook == null)
            {
                return false;
            }
            if (index < 1 || index > workbook.Sheets.Count)
            {
                return Fail(ErrorBadArgument);
            }
            if (workbook.Sheets.Count == 1)
            {
                return Fail(ErrorRefused);
            }
            Worksheet sheet = workbook.Sheets[index - 1];
            workbook.Sheets.Remove(sheet);
            if (workbook.ActiveSheet == sheet)
            {
                workbook.ActiveSheet = workbook.Sheets[0];
            }
            workbook.Saved = false;
            return Ok();
        }

        public bool ExcelActivateWorkSheet(int index)
        {
            Workbook workbook = Doc<Workbook>();
            if (workbook == null)
            {
                return false;
            }
            if (index < 1 || index > workbook.Sheets.Count)
            {
                return Fail(ErrorBadArgument);
            }
            Raise(s => s.SheetDeactivate());
            workbook.ActiveSheet = workbook.Sheets[index - 1];
            Raise(s => s.SheetActivate());
            return Ok();
        }

        public int ExcelGetWorkSheetCount()
        {
            Workbook workbook = Doc<Workbook>();
            return workbook == null ? 0 : workbook.Sheets.Count;
        }

        public bool ExcelSetCellValue(int column, int row, string value)
        {
            Workbook workbook = Editable<Workbook>();
            if (workbook == null)
            {
                return false;
            }
            if (column < 1 || row < 1)
            {
                return Fail(ErrorBadArgument);
            }
            return SheetChanged(workbook, sheet => sheet.SetValue(column, row, value));
        }

        public string ExcelGetCellValue(int column, int row)
        {
            Workbook workbook = Doc<Workbook>();
            if (workbook == null)
            {
                return "";
            }
            if (column < 1 || row < 1)
            {
                return Missed(ErrorBadArgument) ?? "";
            }
            return workbook.ActiveSheet.GetValue(column, row);
        }

        private bool SetSize(Dictionary<int, double> sizes, int index, double size)
        {
            if (index < 1 || size < 0)
            {
                return Fail(ErrorBadArgument);
            }
            sizes[index] = size;
            ((Workbook)Document).Saved = false;
            return Ok();
        }

        public bool ExcelSetRowHeight(int row, double height)
        {
            Workbook workbook = Editable<Workbook>();
            return workbook != null && SetSize(workbook.ActiveSheet.RowHeights, row, height);
        }

        public bool ExcelSetColumnWidth(int column, double width)
        {
            Workbook workbook = Editable<Workbook>();
            return workbook != null && SetSize(workbook.ActiveSheet.ColumnWidths, column, width);
        }

        private bool Shift(bool rows, int index, int delta)
        {
            Workbook workbook = Editable<Workbook>();
            if (workbook == null)
            {
                return false;
            }
            if (index < 1)
            {
                return Fail(ErrorBadArgument);
            }
            return SheetChanged(workbook, sheet => sheet.Shift(rows, index, delta));
        }

        public bool ExcelInsertRow(int row)
        {
            return Shift(true, row, 1);
        }

        public bool ExcelInsertColumn(int column)
        {
            return Shift(false, column, 1);
        }

        public bool ExcelDeleteRow(int row)
        {
            return Shift(true, row, -1);
        }

        public bool ExcelDeleteColumn(int column)
        {
            return Shift(false, column, -1);
        }

        private bool PageBreak(bool rows, int index)
        {
            Workbook workbook = Editable<Workbook>();
            if (workbook == null)
            {
                return false;
            }
            if (index < 1)
            {
                return Fail(ErrorBadArgument);
            }
            (rows ? workbook.ActiveSheet.RowBreaks : workbook.ActiveSheet.ColumnBreaks).Add(index);
            workbook.Saved = false;
            return Ok();
        }

        public bool ExcelInsertPageBreakInRow(int row)
        {
            return PageBreak(true, row);
        }

        public bool ExcelInsertPageBreakInColumn(int column)
        {
            return PageBreak(false, column);
        }

        public bool ExcelCopyToClipboard()
        {
            Workbook workbook = Doc<Workbook>();
            if (workbook == null)
            {
                return false;
            }
            Worksheet sheet = workbook.ActiveSheet;
            if (sheet.Cells.Count == 0)
            {
                return Fail(ErrorBadArgument);
            }
            Clipboard.SetText(sheet.ToText(sheet.Cells.Keys.Min(k => k.Item1), sheet.Cells.Keys.Min(k => k.Item2)));
            return Ok();
        }

        public bool ExcelPasteStringToWorksheet(string bstText)
        {
            Workbook workbook = Editable<Workbook>();
            if (workbook == null)
            {
                return false;
            }
            if (string.IsNullOrEmpty(bstText))
            {
                return Fail(ErrorBadArgument);
            }
            return SheetChanged(workbook, sheet => sheet.Paste(1, 1, bstText));
        }

        // PowerPoint

        public int SlideGetCount()
        {
            Presentation presentation = Doc<Presentation>();
            return presentation == null ? 0 : presentation.Slides.Count;
        }

        private static int LastShown(Presentation presentation)
        {
            return presentation.EndingSlide == 0 ? presentation.Slides.Count : presentation.EndingSlide;
        }

        public bool SlideShowPlay(bool bLoopUntilStopped)
        {
            Presentation presentation = Doc<Presentation>();
            if (presentation == null)
            {
                return false;
            }
            if (presentation.StartingSlide > LastShown(presentation))
            {
                return Fail(ErrorBadArgument);
            }
            presentation.LoopUntilStopped = bLoopUntilStopped;
            presentation.ShowPosition = presentation.StartingSlide;
            Raise(s => s.SlideShowBegin());
            return Ok();
        }

        /// <summary>The presentation whose show runs, else null with the reason in the error code.</summary>
        private Presentation Show()
        {
            Presentation presentation = Doc<Presentation>();
            if (presentation != null && presentation.ShowPosition == 0)
            {
                errorCode = ErrorBadArgument;
                return null;
            }
            return presentation;
        }

        public bool SlideShowExit()
        {
            Presentation presentation = Show();
            if (presentation == null)
            {
                return false;
            }
            presentation.ShowPosition = 0;
            Raise(s => s.SlideShowEnd());
            return Ok();
        }

        /// <summary>Moves the show; past its last slide it starts again when it loops, else it ends.</summary>
        private bool Goto(Func<Presentation, int> target)
        {
            Presentation presentation = Show();
            if (presentation == null)
            {
                return false;
            }
            int slide = target(presentation);
            if (slide > LastShown(presentation))
            {
                if (!presentation.LoopUntilStopped)
                {
                    SlideShowExit();
                    return Fail(ErrorBadArgument);
                }
                slide = presentation.StartingSlide;
            }
            if (slide < 1 || slide < presentation.StartingSlide)
            {
                return Fail(ErrorBadArgument);
            }
            presentation.ShowPosition = slide;
            Raise(s => s.SlideShowNextSlide());
            return Ok();
        }

        public bool SlideGotoFirst()
        {
            return Goto(p => p.StartingSlide);
        }

        public bool SlideGotoPrevious()
        {
            return Goto(p => p.ShowPosition - 1);
        }

        public bool SlideGotoNext()
        {
            return Goto(p => p.ShowPosition + 1);
        }

        public bool SlideGotoLast()
        {
            return Goto(p => LastShown(p));
        }

        public bool SlideGotoPage(int nPage)
        {
            Presentation presentation = Show();
            if (presentation != null && (nPage < 1 || nPage > presentation.Slides.Count))
            {
                return Fail(ErrorBadArgument);
            }
            return Goto(p => nPage);
        }

        public int SlideGetCurrentShowPosition()
        {
            Presentation presentation = Doc<Presentation>();
            return presentation == null ? 0 : presentation.ShowPosition;
        }

        private bool SetShown(int slide, Action<Presentation> set)
        {
            Presentation presentation = Doc<Presentation>();
            if (presentation == null)
            {
                return false;
            }
            if (slide < 1 || slide > presentation.Slides.Count)
            {
                return Fail(ErrorBadArgument);
            }
            set(presentation);
            return Ok();
        }

        public bool SlideSetStartingSlide(int start)
        {
            return SetShown(start, p => p.StartingSlide = start);
        }

        public bool SlideSetEndingSlide(int end)
        {
            return SetShown(end, p => p.EndingSlide = end);
        }

        /// <summary>A blank image of the slide's size in the format named; no renderer draws the slide.</summary>
        public bool SlideExportSlideToImage(int index, string filePath, string filterName, object width, object height)
        {
            Presentation presentation = Doc<Presentation>();
            if (presentation == null)
            {
                return false;
            }
            Dictionary<string, ImageFormat> formats = new Dictionary<string, ImageFormat>(StringComparer.OrdinalIgnoreCase)
            {
                { "PNG", ImageFormat.Png }, { "JPG", ImageFormat.Jpeg }, { "JPEG", ImageFormat.Jpeg }, { "BMP", ImageFormat.Bmp }, { "GIF", ImageFormat.Gif },
            };
            int? w = Number(width, 720), h = Number(height, 540);
            if (index < 1 || index > presentation.Slides.Count || filterName == null || !formats.ContainsKey(filterName) || w == null || h == null || w < 1 || h < 1)
            {
                return Fail(ErrorBadArgument);
            }
            try
            {
                using (Bitmap image = new Bitmap(w.Value, h.Value))
                {
                    using (Graphics graphics = Graphics.FromImage(image))
                    {
                        graphics.Clear(Color.White);
                    }
                    image.Save(filePath, formats[filterName]);
                }
            }
            catch (Exception)
            {
                return Fail(ErrorMissingFile);
            }
            return Ok();
        }

        // Transfer

        public bool HttpInit()
        {
            postStrings.Clear();
            postFiles.Clear();
            return Ok();
        }

        public bool HttpAddPostString(string name, string value)
        {
            if (string.IsNullOrEmpty(name))
            {
                return Fail(ErrorBadArgument);
            }
            postStrings.Add(new KeyValuePair<string, string>(name, value ?? ""));
            return Ok();
        }

        public bool HttpAddPostFile(string localFilePath, object newFileName)
        {
            if (string.IsNullOrEmpty(localFilePath) || !File.Exists(localFilePath))
            {
                return Fail(ErrorMissingFile);
            }
            string name = Given(newFileName) ? Convert.ToString(newFileName) : Path.GetFileName(localFilePath);
            postFiles.Add(new KeyValuePair<string, string>(localFilePath, name));
            return Ok();
        }

        public bool HttpAddPostOpenedFile(object newFileName, object fileFormat)
        {
            OfficeDocument document = Doc<OfficeDocument>();
            if (document == null)
            {
                return false;
            }
            string name = Given(newFileName) ? Convert.ToString(newFileName) : document.FullName != "" ? Path.GetFileName(document.FullName) : "Document.txt";
            string path = GetTempFilePath(name);
            File.WriteAllText(path, document.Content, new UTF8Encoding(false));
            return HttpAddPostFile(path, name);
        }

        private static WebClient Client(object webUsername, object webPassword)
        {
            WebClient client = new WebClient();
            if (Given(webUsername) && Convert.ToString(webUsername) != "")
            {
                string pair = Convert.ToString(webUsername) + ":" + (Given(webPassword) ? Convert.ToString(webPassword) : "");
                client.Headers[HttpRequestHeader.Authorization] = "Basic " + Convert.ToBase64String(Encoding.UTF8.GetBytes(pair));
            }
            return client;
        }

        /// <summary>Posts the form as multipart/form-data: the strings, then the files, each under the name "file".</summary>
        public bool HttpPost(string webUrl, object webUsername, object webPassword)
        {
            string boundary = "----EDOffice" + Guid.NewGuid().ToString("N");
            MemoryStream body = new MemoryStream();
            Action<string> write = text =>
            {
                byte[] bytes = Encoding.UTF8.GetBytes(text);
                body.Write(bytes, 0, bytes.Length);
            };
            foreach (KeyValuePair<string, string> field in postStrings)
            {
                write("--" + boundary + "\r\nContent-Disposition: form-data; name=\"" + field.Key + "\"\r\n\r\n" + field.Value + "\r\n");
            }
            try
            {
                foreach (KeyValuePair<string, string> file in postFiles)
                {
                    write("--" + boundary + "\r\nContent-Disposition: form-data; name=\"file\"; filename=\"" + file.Value + "\"\r\nContent-Type: application/octet-stream\r\n\r\n");
                    byte[] bytes = File.ReadAllBytes(file.Key);
                    body.Write(bytes, 0, bytes.Length);
                    write("\r\n");
                }
                write("--" + boundary + "--\r\n");
                using (WebClient client = Client(webUsername, webPassword))
                {
                    client.Headers[HttpRequestHeader.ContentType] = "multipart/form-data; boundary=" + boundary;
                    client.UploadData(webUrl, "POST", body.ToArray());
                }
            }
            catch (IOException)
            {
                return Fail(ErrorMissingFile);
            }
            catch (Exception)
            {
                return Fail(ErrorNetwork);
            }
            Raise(s => s.UploadComplete());
            return Ok();
        }

        public string HttpDownloadFileToTempDir(string webUrl, object webUsername, object webPassword)
        {
            Raise(s => s.BeforeDownloadFile());
            string path;
            try
            {
                string name = Path.GetFileName(new Uri(webUrl).LocalPath);
                path = GetTempFilePath(name == "" ? "download" : name);
                using (WebClient client = Client(webUsername, webPassword))
                {
                    client.DownloadFile(webUrl, path);
                }
            }
            catch (Exception)
            {
                Fail(ErrorNetwork);
                return "";
            }
            Raise(s => s.DownloadFileComplete());
            Ok();
            return path;
        }

        public bool HttpOpenFileFromStream(string webUrl, string progId, object webUsername, object webPassword)
        {
            string path = HttpDownloadFileToTempDir(webUrl, webUsername, webPassword);
            return path != "" && Open(path, progId);
        }

        private FtpWebRequest Ftp(string remoteFile, string method)
        {
            FtpWebRequest request = (FtpWebRequest)WebRequest.Create(ftpUrl + remoteFile.TrimStart('/'));
            request.Method = method;
            request.Credentials = ftpCredential;
            return request;
        }

        /// <summary>Checks the server by listing it, and keeps the session for the calls that follow.</summary>
        public bool FtpConnect(string webUrl, object webUsername, object webPassword)
        {
            string url = (webUrl ?? "").TrimEnd('/') + "/";
            NetworkCredential credential = Given(webUsername) && Convert.ToString(webUsername) != "" ? new NetworkCredential(Convert.ToString(webUsername), Given(webPassword) ? Convert.ToString(webPassword) : "") : new NetworkCredential("anonymous", "anonymous@");
            try
            {
                FtpWebRequest request = (FtpWebRequest)WebRequest.Create(url);
                request.Method = WebRequestMethods.Ftp.ListDirectory;
                request.Credentials = credential;
                request.GetResponse().Close();
            }
            catch (Exception)
            {
                return Fail(ErrorNetwork);
            }
            ftpUrl = url;
            ftpCredential = credential;
            return Ok();
        }

        public bool FtpDownloadFile(string remoteFile, string localFile)
        {
            if (ftpUrl == null)
            {
                return Fail(ErrorNetwork);
            }
            try
            {
                using (WebResponse response = Ftp(remoteFile, WebRequestMethods.Ftp.DownloadFile).GetResponse())
                using (Stream local = File.Create(localFile))
                {
                    response.GetResponseStream().CopyTo(local);
                }
            }
            catch (Exception)
            {
                return Fail(ErrorNetwork);
            }
            return Ok();
        }

        public bool FtpUploadFile(string localFile, string remoteFile, bool overWrite)
        {
            if (ftpUrl == null)
            {
                return Fail(ErrorNetwork);
            }
            if (!File.Exists(localFile))
            {
                return Fail(ErrorMissingFile);
            }
            if (!overWrite)
            {
                try
                {
                    Ftp(remoteFile, WebRequestMethods.Ftp.GetDateTimestamp).GetResponse().Close();
                    return Fail(ErrorRefused);
                }
                catch (WebException)
                {
                }
            }
            try
            {
                FtpWebRequest request = Ftp(remoteFile, WebRequestMethods.Ftp.UploadFile);
                byte[] bytes = File.ReadAllBytes(localFile);
                using (Stream stream = request.GetRequestStream())
                {
                    stream.Write(bytes, 0, bytes.Length);
                }
                request.GetResponse().Close();
            }
            catch (Exception)
            {
                return Fail(ErrorNetwork);
            }
            return Ok();
        }

        public bool FtpDisConnect()
        {
            if (ftpUrl == null)
            {
                return Fail(ErrorNetwork);
            }
            ftpUrl = null;
            ftpCredential = null;
            return Ok();
        }

        /// <summary>The control's own folder under the system temp path, or the named file in it.</summary>
        public string GetTempFilePath(object refFileName)
        {
            string folder = Path.Combine(Path.GetTempPath(), "EDOffice");
            Directory.CreateDirectory(folder);
            return Given(refFileName) && Convert.ToString(refFileName) != "" ? Path.Combine(folder, Path.GetFileName(Convert.ToString(refFileName))) : folder;
        }

        public bool ClearTempFiles()
        {
            try
            {
                foreach (string file in Directory.GetFiles(GetTempFilePath(Missing.Value)))
                {
                    File.Delete(file);
                }
            }
            catch (Exception)
            {
                return Fail(ErrorMissingFile);
            }
            return Ok();
        }

        // The connection point

        public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum)
        {
            throw new NotSupportedException("The stand-in lists no connection points.");
        }

        public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP)
        {
            if (riid != typeof(_DEDOfficeEvents).GUID)
            {
                ppCP = null;
                throw new COMException("No connection point for " + riid, unchecked((int)0x80040200));
            }
            ppCP = eventPoint;
        }

        /// <summary>The point for _DEDOfficeEvents: a sink a cookie; a newly advised sink gets NotifyCtrlReady.</summary>
        private class EventPoint : IConnectionPoint
        {
            private EDOffice owner;
            private int lastCookie;
            public Dictionary<int, _DEDOfficeEvents> Sinks = new Dictionary<int, _DEDOfficeEvents>();

            public EventPoint(EDOffice owner)
            {
                this.owner = owner;
            }

            public void Advise(object pUnkSink, out int pdwCookie)
            {
                _DEDOfficeEvents sink = (_DEDOfficeEvents)pUnkSink;
                pdwCookie = ++lastCookie;
                Sinks[pdwCookie] = sink;
                sink.NotifyCtrlReady();
            }

            public void Unadvise(int dwCookie)
            {
                if (!Sinks.Remove(dwCookie))
                {
                    // This stub throws ArgumentException for a cookie it never handed out, and COM
                    // sees that as an invalid-argument error. The connection point contract that
                    // the real control follows returns CONNECT_E_NOCONNECTION in that case.
                    throw new ArgumentException("No sink is advised with cookie " + dwCookie);
                }
            }

            public void GetConnectionInterface(out Guid pIID)
            {
                pIID = typeof(_DEDOfficeEvents).GUID;
            }

            public void GetConnectionPointContainer(out IConnectionPointContainer ppCPC)
            {
                ppCPC = owner;
            }

            public void EnumConnections(out IEnumConnections ppEnum)
            {
                throw new NotSupportedException("The stand-in lists no connections.");
            }
        }
    }
}
