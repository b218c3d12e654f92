/*
 * Drives AxEDOffice through a shown Host form as a hosting program would: creating, opening,
 * saving and closing documents of each kind, printing, view settings, protection, document values
 * and events, then the refusals and the error codes they leave. The constructor hands Host a
 * callback that subscribes to the events before the form is shown, and each handler appends its
 * event name to raised. The two handlers that compare the sender with the control also append True
 * or False. xUnit builds a fresh instance for each fact, so each fact gets its own Host, and
 * Dispose closes that form and deletes its folder.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using EDOfficeLib;
using Xunit;

/// <summary>
/// AxEDOffice as another program uses it: documents, printing, view settings, protection and
/// values, and the events; then the mistakes that each group refuses.
/// </summary>
public class DocumentTests : IDisposable
{
    /// <summary>
    /// Codes that GetErrorCode is expected to report after a refusal. The code is read after the
    /// last failing call of a group, so it holds the latest refusal's kind.
    /// </summary>
    private const int NoDocument = 1, WrongType = 2, BadArgument = 3, MissingFile = 4, Refused = 6;
    /// <summary>
    /// Event names in firing order, shared by every handler and compared whole in the events fact.
    /// </summary>
    private readonly List<string> raised = new List<string>();
    private readonly Host host;

    public DocumentTests()
    {
        // The callback runs before Form.Show, so the first entry, NotifyCtrlReady, is already
        // recorded when the control comes up.
        host = new Host(office =>
        {
            // Appends whether the sender is the AxEDOffice itself, so NotifyCtrlReadyTrue means
            // the wrapper passes itself as sender.
            office.NotifyCtrlReady += (s, e) => raised.Add("NotifyCtrlReady" + (s == office));
            office.NewDocument += (s, e) => raised.Add("NewDocument");
            office.BeforeDocumentOpened += (s, e) => raised.Add("BeforeDocumentOpened");
            office.DocumentOpened += (s, e) => raised.Add("DocumentOpened");
            office.BeforeDocumentSaved += (s, e) => raised.Add("BeforeDocumentSaved");
            office.BeforeDocumentClosed += (s, e) => raised.Add("BeforeDocumentClosed");
            office.DocumentBeforePrint += (s, e) => raised.Add("DocumentBeforePrint" + (s == office));
            office.WindowActivate += (s, e) => raised.Add("WindowActivate");
        });
    }

    private AxEDOfficeLib.AxEDOffice Office
    {
        get { return host.Office; }
    }

    public void Dispose()
    {
        host.Dispose();
    }

    [Fact]
    public void Documents()
    {
        // letter.doc is reused through this fact: it is saved after NewWord, reopened under other
        // ProgIDs and finally rewritten on close.
        string letter = host.PathOf("letter.doc");
        Assert.True(Office.NewWord());
        // A new, unsaved document has an empty name until SaveAs gives it a path.
        Assert.Equal("", Office.GetDocumentName());
        // Text typed through the late-bound application makes the document dirty.
        host.Application.Selection.TypeText("Dear reader");
        Assert.True(Office.IsDirty());
        // Save fails on a document that has never had a path; SaveAs supplies one and clears the
        // dirty flag.
        Assert.False(Office.Save());
        Assert.True(Office.SaveAs(letter));
        Assert.False(Office.IsDirty());
        Assert.True(Office.CloseDoc());
        Assert.False(Office.IsOpened());
        // Open with no ProgID is expected to pick Word.Application for the .doc file.
        Assert.True(Office.Open(letter));
        Assert.Equal("Word.Application", Office.GetCurrentProgID());
        Assert.Equal("letter.doc", Office.GetDocumentName());
        // GetDocumentFullName is expected to equal Path.GetFullPath of the path that was given.
        Assert.Equal(Path.GetFullPath(letter), Office.GetDocumentFullName());
        Assert.Equal("Dear reader", (string)((dynamic)Office.ActiveDocument()).Content);
        // NewExcel given a path is expected to show the saved text in cell 1,1.
        Assert.True(Office.NewExcel(letter));
        Assert.Equal("Dear reader", Office.ExcelGetCellValue(1, 1));
        // The file holds one row, 1 then 2, split by a tab, so reading "2" at (2,1) shows that
        // ExcelGetCellValue takes the column first and the row second.
        Assert.True(Office.OpenExcel(host.Write("t.csv", "1\t2\n")) && Office.ExcelGetCellValue(2, 1) == "2");
        // Opening a file of two lines yields a slide count of 2.
        Assert.True(Office.NewPowerPoint(1) && Office.SlideGetCount() == 1);
        Assert.True(Office.OpenPowerPoint(host.Write("s.ppt", "one\ntwo"), 0, 0, 1) && Office.SlideGetCount() == 2);
        // These document kinds are checked only by their ProgIDs. OpenProject takes its optional
        // arguments as nulls.
        Assert.True(Office.NewVisio("") && Office.GetCurrentProgID() == "Visio.Application");
        Assert.True(Office.OpenVisio(letter, 0) && Office.GetCurrentProgID() == "Visio.Application");
        Assert.True(Office.NewProject() && Office.GetCurrentProgID() == "MSProject.Application");
        Assert.True(Office.OpenProject(letter, null, null, null, null, null, null, null, null, null, null, null, null, null, null, null));
        // OpenWord reopens the file. Text typed at the selection goes before the old text, and
        // CloseDoc(true) saves on close, as the file's content then shows.
        Assert.True(Office.OpenWord(letter));
        host.Application.Selection.TypeText("To ");
        Assert.True(Office.CloseDoc(true));
        Assert.Equal("To Dear reader", File.ReadAllText(letter));
        // An explicit ProgID overrides the extension, so the .doc is read into a sheet.
        Assert.True(Office.Open(letter, "Excel.Application") && Office.ExcelGetCellValue(1, 1) == "To Dear reader");
        Assert.True(Office.IsOfficeInstalled("Excel.Application"));
        Assert.False(Office.IsOfficeInstalled("Nothing.Application"));
        // These are fixed expectations of the application object the control drives.
        Assert.Equal("16.0", Office.GetOfficeVersion());
        Assert.Equal(0, Office.GetOfficeHwnd());
        // GetApplication returns the same object on repeated calls until ExitOfficeApp. After that
        // it returns null and no document counts as open.
        Assert.Same(Office.GetApplication(), Office.GetApplication());
        Office.ExitOfficeApp();
        Assert.Null(Office.GetApplication());
        Assert.False(Office.IsOpened());
    }

    [Fact]
    public void FileDialogsOpenAndSaveWithAFilter()
    {
        string copy = host.PathOf("copy.doc");
        Office.NewWord();
        host.Application.Selection.TypeText("text");
        // Host.Answer makes the call while a 50 ms timer finds the visible modal dialog and types
        // copy.doc into it, so the dialog returns as if a user had chosen that file.
        Assert.True(Host.Answer(() => Office.SaveFileDialog("Word|*.doc"), Host.FileName(copy)));
        Office.CloseDoc();
        // Reopening through the dialog after CloseDoc shows that the dialog's save wrote the file.
        Assert.True(Host.Answer(() => Office.OpenFileDialog("Word|*.doc"), Host.FileName(copy)));
        Assert.Equal("copy.doc", Office.GetDocumentName());
        // Cancel makes the dialog call return false.
        Assert.False(Host.Answer(() => Office.OpenFileDialog(), d => Host.Press(d, "Cancel")));
    }

    [Fact]
    public void Printing()
    {
        Office.NewWord();
        // Form feeds split the text into three pages, and the page lists of the print jobs below
        // are checked against them.
        host.Application.Selection.TypeText("one\ftwo\fthree");
        // The printer is set before printing, and the job from PrintDialog, jobs[4], is checked
        // for it.
        Office.SetActivePrinter("Office printer");
        Assert.Equal("Office printer", Office.GetActivePrinter());
        Assert.True(Office.PrintOut(WdPrintOutRange.wdPrintAllDocument));
        // The caret sits on page 3 after typing, so the current page is 3, printed in 2 copies.
        Assert.True(Office.PrintOut(WdPrintOutRange.wdPrintCurrentPage, null, null, null, 2));
        Assert.True(Office.PrintOut(WdPrintOutRange.wdPrintFromTo, 2, 3, null, null));
        // Type.Missing is passed for the omitted from and to; the range "1,2-3" expands to pages
        // 1, 2 and 3.
        Assert.True(Office.PrintOut(WdPrintOutRange.wdPrintRangeOfPages, Type.Missing, Type.Missing, "1,2-3", 1));
        Assert.True(Host.Answer(() => Office.PrintDialog(), d => Host.Press(d, "OK")));
        // Each PrintOut and the dialog's OK add one job, in call order.
        dynamic jobs = host.Application.PrintJobs;
        Assert.Equal(new[] { 1, 2, 3 }, (int[])jobs[0].Pages);
        Assert.Equal(new[] { 3 }, (int[])jobs[1].Pages);
        Assert.Equal(2, (int)jobs[1].Copies);
        Assert.Equal(new[] { 2, 3 }, (int[])jobs[2].Pages);
        Assert.Equal(new[] { 1, 2, 3 }, (int[])jobs[3].Pages);
        Assert.Equal("Office printer", (string)jobs[4].Printer);
        // Exiting a preview that is not shown returns false. The application's PrintPreview flag
        // follows PrintPreview and PrintPreviewExit.
        Assert.False(Office.PrintPreviewExit());
        Assert.True(Office.PrintPreview());
        Assert.True(host.Application.PrintPreview);
        Assert.True(Office.PrintPreviewExit());
        Assert.False(host.Application.PrintPreview);
    }

    [Fact]
    public void ViewAndSettings()
    {
        // These properties are set before any document exists and read back as one array.
        // BorderColor is compared by ToArgb because Color equality also compares name and state,
        // not only the value.
        Office.Toolbars = false;
        Office.LicenseName = "name";
        Office.LicenseCode = "code";
        Office.BorderColor = Color.FromArgb(10, 20, 30);
        Office.BorderStyle = 2;
        Assert.Equal(new object[] { false, "name", "code", Color.FromArgb(10, 20, 30).ToArgb(), 2 }, new object[] { Office.Toolbars, Office.LicenseName, Office.LicenseCode, Office.BorderColor.ToArgb(), Office.BorderStyle });
        Office.NewWord();
        dynamic word = host.Application;
        // View calls on a NewWord document. Their effects are read off the application object in
        // one array below.
        Assert.True(Office.DisplayRuler(false) && Office.ViewZoomTo(0, 150) && Office.DisableViewRightClickMenu(true));
        Assert.True(Office.WordDisableSaveHotKey(true) && Office.WordDisablePrintHotKey(true) && Office.WordDisableCopyHotKey(true) && Office.WordDisableDragAndDrop(true));
        Assert.True(Office.UpdateOffice2003ToolbarButton(3, false, true) && Office.InvisibleOffice2003Toolbar("Standard") && Office.SetComponentSize(640, 480));
        Office.ShowMenubar(false);
        Office.ShowRibbonTitlebar(false);
        Office.DisableStandardCommand(CommandType.cmdTypeClose, true);
        // Each expected value lines up with the property at the same position: rulers off, zoom
        // 150, the five disabled behaviours, button 3's first flag false, Standard hidden, 640 by
        // 480, menubar and ribbon titlebar off, and Close disabled.
        Assert.Equal(new object[] { false, 150, true, true, true, true, true, false, true, 640, 480, false, false, true },
            new object[] { word.DisplayRulers, word.Zoom, word.RightClickMenuDisabled, word.DisableSaveHotKey, word.DisablePrintHotKey, word.DisableCopyHotKey, word.DisableDragAndDrop, word.ToolbarButtons[3][0], word.HiddenToolbars.Contains("Standard"), word.Width, word.Height, word.ShowMenubar, word.ShowRibbonTitlebar, word.DisabledCommands.Contains(CommandType.cmdTypeClose) });
        // Gridlines are switched only on a sheet document and the view type only on slides, so
        // each call follows the matching New call.
        Office.NewExcel();
        Assert.True(Office.DisplayGridline(false));
        Assert.False(host.Application.DisplayGridlines);
        Office.NewPowerPoint(1);
        Assert.True(Office.SwitchViewType(3));
        Assert.Equal(3, host.Application.ViewType);
        // Disabling print makes PrintOut and PrintDialog refuse until it is enabled again.
        // Disabling SaveAs also blocks SaveFileDialog, with the code Refused.
        Assert.True(Office.DisableFileCommand(WdUIType.wdUIDisablePrint, true));
        Assert.False(Office.PrintOut(WdPrintOutRange.wdPrintAllDocument));
        Assert.False(Office.PrintDialog());
        Assert.True(Office.DisableFileCommand(WdUIType.wdUIDisableSaveAs, true));
        Assert.False(Office.SaveAs(host.PathOf("x.ppt")));
        Assert.False(Office.SaveFileDialog());
        Assert.Equal(Refused, Office.GetErrorCode());
        Office.DisableFileCommand(WdUIType.wdUIDisablePrint, false);
        Assert.True(Office.PrintOut(WdPrintOutRange.wdPrintAllDocument));
        // AboutBox returns nothing, so the lambda returns true to fit Answer, and its modal box is
        // closed by pressing OK.
        Assert.True(Host.Answer(() => { Office.AboutBox(); return true; }, d => Host.Press(d, "OK")));
    }

    [Fact]
    public void ProtectionAndValues()
    {
        Office.NewWord();
        // Protection with a password blocks WordInsertText. A wrong password leaves the protection
        // on, and both refusals report Refused.
        Assert.True(Office.ProtectDoc(3, "secret"));
        Assert.False(Office.WordInsertText("x"));
        Assert.Equal(Refused, Office.GetErrorCode());
        Assert.False(Office.UnProtectDoc("wrong"));
        Assert.Equal(Refused, Office.GetErrorCode());
        Assert.True(Office.UnProtectDoc("secret"));
        Assert.True(Office.WordInsertText("x"));
        // Protection set without a password lifts with none. A second UnProtectDoc on an
        // unprotected document fails.
        Assert.True(Office.ProtectDoc(1) && Office.UnProtectDoc());
        Assert.False(Office.UnProtectDoc());
        // SetValue stores the value in the document's Values under the given key.
        Assert.True(Office.SetValue("Author", "Ann"));
        Assert.Equal("Ann", ((dynamic)Office.ActiveDocument()).Values["Author"]);
    }

    [Fact]
    public void TheEventsReachHandlersWithAxEDOfficeAsSender()
    {
        // The expected order traces these calls: NewDocument from NewWord, BeforeDocumentSaved
        // from SaveAs, the print event, WindowActivate from SetAppFocus. Open then closes the
        // current document, adding BeforeDocumentClosed ahead of the two open events.
        Office.NewWord();
        Office.SaveAs(host.PathOf("e.doc"));
        Office.PrintOut(WdPrintOutRange.wdPrintAllDocument);
        Office.SetAppFocus();
        Office.Open(host.PathOf("e.doc"));
        Assert.Equal(new[] { "NotifyCtrlReadyTrue", "NewDocument", "BeforeDocumentSaved", "DocumentBeforePrintTrue", "WindowActivate", "BeforeDocumentClosed", "BeforeDocumentOpened", "DocumentOpened" }, raised);
    }

    [Fact]
    public void WithNoDocumentEachGroupRefuses()
    {
        // With nothing open, each group's call fails, and the code is still NoDocument after the
        // last one. GetOfficeVersion gives an empty string rather than failing.
        Assert.False(Office.Save());
        Assert.Equal(NoDocument, Office.GetErrorCode());
        Assert.False(Office.CloseDoc());
        Assert.False(Office.PrintOut(WdPrintOutRange.wdPrintAllDocument));
        Assert.False(Office.PrintPreview());
        Assert.False(Office.DisplayRuler(true));
        Assert.False(Office.ProtectDoc(1));
        Assert.False(Office.SetValue("a", "b"));
        Assert.Equal(NoDocument, Office.GetErrorCode());
        Assert.Equal("", Office.GetOfficeVersion());
    }

    [Fact]
    public void AnotherDocumentTypeIsRefused()
    {
        // Calls for word documents and for slides fail on a sheet, and the gridline call fails on
        // a word document, each with WrongType.
        Office.NewExcel();
        Assert.False(Office.DisplayRuler(true));
        Assert.False(Office.WordDisableSaveHotKey(true));
        Assert.False(Office.SwitchViewType(1));
        Assert.Equal(WrongType, Office.GetErrorCode());
        Office.NewWord();
        Assert.False(Office.DisplayGridline(true));
        Assert.Equal(WrongType, Office.GetErrorCode());
    }

    [Fact]
    public void BadRangesArgumentsAndFilesAreRefused()
    {
        // An unknown ProgID reports BadArgument and a missing file MissingFile. A missing template
        // and an unknown extension also fail.
        Assert.False(Office.CreateNew("Nothing.Application"));
        Assert.Equal(BadArgument, Office.GetErrorCode());
        Assert.False(Office.Open(host.PathOf("none.doc")));
        Assert.Equal(MissingFile, Office.GetErrorCode());
        Assert.False(Office.NewWord(host.PathOf("none.dot"), null));
        Assert.False(Office.Open(host.Write("a.xyz", "")));
        Office.NewWord();
        // With two pages, 2 to 3 runs past the end, 2 to 1 is reversed, "1,x" is not a page list
        // and 0 copies is too few. The empty PrintJobs shows that none of them printed.
        host.Application.Selection.TypeText("one\ftwo");
        Assert.False(Office.PrintOut(WdPrintOutRange.wdPrintFromTo, 2, 3, null, null));
        Assert.False(Office.PrintOut(WdPrintOutRange.wdPrintFromTo, 2, 1, null, null));
        Assert.False(Office.PrintOut(WdPrintOutRange.wdPrintRangeOfPages, null, null, "1,x", null));
        Assert.False(Office.PrintOut(WdPrintOutRange.wdPrintAllDocument, null, null, null, 0));
        Assert.Equal(BadArgument, Office.GetErrorCode());
        // Zoom 5000 and a negative width are out of range, and SetValue refuses an empty key.
        Assert.False(Office.ViewZoomTo(0, 5000));
        Assert.False(Office.SetComponentSize(-1, 10));
        Assert.False(Office.SetValue("", "b"));
        Assert.Equal(0, host.Application.PrintJobs.Count);
        // The document is dirty and has never been saved, so CloseDoc(true) fails, as Save does
        // without a path, and the document stays open.
        Assert.True(Office.IsDirty());
        Assert.False(Office.CloseDoc(true));
        Assert.True(Office.IsOpened());
    }
}
