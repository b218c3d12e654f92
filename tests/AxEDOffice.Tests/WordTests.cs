/*
 * Each test gets a fresh Word document from the constructor, edits it through AxEDOffice, and
 * reads the result back through the active document's Content. Refused calls are checked through
 * GetErrorCode. The last test switches to an Excel workbook and then closes it, to reach the
 * WrongType and NoDocument codes.
 */
using System;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using EDOfficeLib;
using Xunit;

/// <summary>AxEDOffice's Word editing on an open Word document, then the mistakes it refuses.</summary>
public class WordTests : IDisposable
{
    /// <summary>
    /// Codes the tests expect from GetErrorCode; they must match the control's numbers.
    /// </summary>
    private const int NoDocument = 1, WrongType = 2, BadArgument = 3, MissingFile = 4;
    private readonly Host host = new Host();

    public WordTests()
    {
        Office.NewWord();
    }

    private AxEDOfficeLib.AxEDOffice Office
    {
        get { return host.Office; }
    }

    private string Text
    {
        // Late-bound read of the whole document's Content, cast to string, used to check the text
        // after each edit.
        get { return (string)((dynamic)Office.ActiveDocument()).Content; }
    }

    public void Dispose()
    {
        host.Dispose();
    }

    [Fact]
    public void EditingReadsBackAndSaves()
    {
        host.Application.Selection.TypeText("Hello");
        Assert.True(Office.WordInsertText(" world"));
        // Position 0 puts ">" before "Hello world".
        Assert.True(Office.WordInsertText(">", 0));
        Assert.True(Office.WordWriteBookmarkInfo("name", "Ann"));
        Assert.True(Office.WordInsertText("Dear ", "name"));
        // Writing the bookmark again replaces its text and keeps a single bookmark named "name".
        Assert.True(Office.WordWriteBookmarkInfo("name", "Bob"));
        Assert.Equal(1, Office.WordGetBookmarkCount());
        Assert.Equal("name", Office.WordReadBookmarkInfo(1, true));
        Assert.Equal("Bob", Office.WordReadBookmarkInfo(1, false));
        Assert.True(Office.WordInsertFile(host.Write("part.txt", "\nPS")));
        Assert.True(Office.WordInsertBreak(WdBreakType.wdPageBreak));
        Assert.True(Office.WordInsertText("page two"));
        Assert.Equal(2, Office.WordGetPageCount());
        Assert.Equal(2, Office.WordGetCurrentPageIndex());
        // With these flags case is ignored, so "WORLD" matches "world", but only whole words
        // match, as the refused "tex" call in the mistakes test shows.
        Assert.True(Office.WordReplaceText("WORLD", "there", true, false));
        Assert.Equal(">Dear Bob\nPS\fpage twoHello there", Text);
        Assert.True(Office.WordGotoItem(WdGoToItem.wdGoToPage, WdGoToDirection.wdGoToFirst));
        Assert.Equal(1, Office.WordGetCurrentPageIndex());
        Assert.True(Office.WordGotoItem(WdGoToItem.wdGoToLine, WdGoToDirection.wdGoToNext));
        // After moving to the next line of page 1, "#" lands before "PS".
        Assert.True(Office.WordInsertText("#"));
        Assert.True(Office.WordGotoItem(WdGoToItem.wdGoToPage, WdGoToDirection.wdGoToLast));
        Assert.True(Office.WordGotoItem(WdGoToItem.wdGoToLine, WdGoToDirection.wdGoToPrevious));
        Assert.True(Office.WordGotoItem(WdGoToItem.wdGoToPage, WdGoToDirection.wdGoToAbsolute, 2, null));
        // Selects the bookmark text "Bob", which the copy below puts on the clipboard.
        Assert.True(Office.WordGotoItem(WdGoToItem.wdGoToBookmark, WdGoToDirection.wdGoToFirst, null, "name"));
        Assert.True(Office.WordCopyToClipboard());
        Assert.Equal("Bob", Clipboard.GetText());
        Assert.True(Office.WordPasteFromClipboard(0));
        Assert.True(Office.WordPasteSpecialFromClipboard(WdPasteDataType.wdPasteText, false));
        Assert.True(Office.SaveAs(host.PathOf("letter.doc")));
        // "Bob" pasted at position 0 and again as plain text at the selection gives "BobBob"
        // before the rest.
        Assert.Equal("BobBob>Dear Bob\n#PS\fpage twoHello there", File.ReadAllText(host.PathOf("letter.doc")));
    }

    [Fact]
    public void PicturesGoIntoTheShapes()
    {
        string picture = host.PathOf("p.png");
        using (Bitmap bitmap = new Bitmap(4, 4))
        {
            bitmap.Save(picture);
        }
        host.Application.Selection.TypeText("ab");
        // With true the picture goes inline at position 1, between "a" and "b", and with false it
        // is added as a floating shape.
        Assert.True(Office.WordInsertPicture(picture, true, 1));
        Assert.True(Office.WordInsertPicture(picture, false));
        Assert.True(Office.WordCopyToClipboardAsPicture());
        Assert.True(Clipboard.ContainsImage());
        dynamic document = Office.ActiveDocument();
        Assert.Equal(1, (int)document.InlineShapes.Count);
        Assert.Equal(1, (int)document.Shapes.Count);
        // The inline picture appears in the text as the object replacement character U+FFFC.
        Assert.Equal("a\uFFFCb", Text);
    }

    [Fact]
    public void RevisionsAreTrackedComparedAcceptedAndRejected()
    {
        host.Application.Selection.TypeText("one\ntwo\nthree\n");
        ((dynamic)Office.ActiveDocument()).TrackRevisions = true;
        Assert.True(Office.WordInsertText("zero ", 0));
        Assert.Equal(1, Office.WordGetRevisionCount());
        Assert.Equal("Insert", Office.WordReadRevisionInfo(1, WdRevision.wdRevisionType));
        Assert.Equal("zero ", Office.WordReadRevisionInfo(1, WdRevision.wdRevisionText));
        Assert.Equal(Environment.UserName, Office.WordReadRevisionInfo(1, WdRevision.wdRevisionAuthor));
        Assert.True(Office.WordAcceptRevision(1, false));
        Assert.Equal("one\ntwo\nthree\n", Text);
        ((dynamic)Office.ActiveDocument()).TrackRevisions = false;
        // Compared with the other file, "two" against "2" and the extra "four" line make the two
        // revisions counted below.
        Assert.True(Office.WordMergeAndCompare(host.Write("other.doc", "one\n2\nthree\nfour\n")));
        Assert.Equal(2, Office.WordGetRevisionCount());
        Assert.Equal("Replace", Office.WordReadRevisionInfo(1, WdRevision.wdRevisionType));
        Assert.Equal("four\n", Office.WordReadRevisionInfo(2, WdRevision.wdRevisionText));
        Assert.True(Office.WordShowRevisions(false));
        Assert.True(Office.WordAcceptRevision(2, true));
        Assert.True(Office.WordAcceptAllRevisions(false));
        Assert.Equal(0, Office.WordGetRevisionCount());
        // The accepted and rejected revisions leave "two" kept and "four" added.
        Assert.Equal("one\ntwo\nthree\nfour\n", Text);
    }

    [Fact]
    public void MistakesAreRefusedAndChangeNothing()
    {
        host.Application.Selection.TypeText("Some text");
        // 99 is beyond the end of the nine-character text.
        Assert.False(Office.WordInsertText("x", 99));
        Assert.False(Office.WordInsertText("x", "nobookmark"));
        // The document has only one page.
        Assert.False(Office.WordGotoItem(WdGoToItem.wdGoToPage, WdGoToDirection.wdGoToAbsolute, 3, null));
        // The selection is already on the first line.
        Assert.False(Office.WordGotoItem(WdGoToItem.wdGoToLine, WdGoToDirection.wdGoToPrevious));
        Assert.False(Office.WordGotoItem(WdGoToItem.wdGoToBookmark, WdGoToDirection.wdGoToFirst, null, "none"));
        // With no bookmark or revision, the readers return an empty string instead of failing.
        Assert.Equal("", Office.WordReadBookmarkInfo(1, true));
        Assert.Equal("", Office.WordReadRevisionInfo(1, WdRevision.wdRevisionText));
        Assert.False(Office.WordAcceptRevision(1, true));
        Assert.False(Office.WordReplaceText("some", "x", false, true));
        Assert.False(Office.WordReplaceText("tex", "x", true, false));
        Assert.Equal(BadArgument, Office.GetErrorCode());
        Assert.False(Office.WordInsertFile(host.PathOf("none.txt")));
        Assert.False(Office.WordInsertPicture(host.PathOf("none.png"), true));
        Assert.False(Office.WordMergeAndCompare(host.PathOf("none.doc")));
        Assert.Equal(MissingFile, Office.GetErrorCode());
        // None of the refused calls changed the text.
        Assert.Equal("Some text", Text);
        // The active document is now a workbook, so the Word calls below report WrongType.
        Office.NewExcel();
        Assert.False(Office.WordInsertText("x"));
        Assert.Equal(WrongType, Office.GetErrorCode());
        // The page count is 0 rather than a failure.
        Assert.Equal(0, Office.WordGetPageCount());
        // With no document open, the next call reports NoDocument.
        Office.CloseDoc();
        Assert.False(Office.WordInsertBreak(WdBreakType.wdPageBreak));
        Assert.Equal(NoDocument, Office.GetErrorCode());
    }
}
