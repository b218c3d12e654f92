/*
 * Drives the sheet and slide members of AxEDOffice through a Host form. Handlers subscribed before
 * the form is shown record each sheet and slide show event name in raised. The sheet fact traces
 * cell positions through row and column inserts and deletes, then checks the clipboard text, the
 * worksheet count and the saved file. The slide fact walks a show between a set start and end and
 * exports images. The last two facts check that refusals report their codes and leave the document
 * unchanged.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using Xunit;

/// <summary>AxEDOffice's Excel sheets and PowerPoint slide show, then the mistakes they refuse.</summary>
public class SheetAndSlideTests : IDisposable
{
    private const int WrongType = 2, BadArgument = 3, Refused = 6;
    private readonly List<string> raised = new List<string>();
    private readonly Host host;

    public SheetAndSlideTests()
    {
        host = new Host(office =>
        {
            office.WorkbookNewSheet += (s, e) => raised.Add("WorkbookNewSheet");
            office.SheetActivate += (s, e) => raised.Add("SheetActivate");
            office.SheetDeactivate += (s, e) => raised.Add("SheetDeactivate");
            office.SheetChange += (s, e) => raised.Add("SheetChange");
            office.SlideShowBegin += (s, e) => raised.Add("SlideShowBegin");
            office.SlideShowEnd += (s, e) => raised.Add("SlideShowEnd");
            office.SlideShowNextSlide += (s, e) => raised.Add("SlideShowNextSlide");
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
    public void SheetsCellsRowsAndColumns()
    {
        Office.NewExcel();
        ((dynamic)Office.ActiveDocument()).Worksheets(1).Range("A2").Value = "automated";
        // Arguments are column then row, so b1 goes to column 2, row 1, while A2 is column 1, row
        // 2. Inserting row 1 and column 1 moves each down and right by one, to (3,2) and (2,3).
        Assert.True(Office.ExcelSetCellValue(2, 1, "b1"));
        Assert.True(Office.ExcelInsertRow(1));
        Assert.True(Office.ExcelInsertColumn(1));
        Assert.Equal("b1", Office.ExcelGetCellValue(3, 2));
        Assert.Equal("automated", Office.ExcelGetCellValue(2, 3));
        // Deleting them again returns b1 to B1 and the other value to A2. The clipboard text shows
        // this as two rows of tab-separated cells with empty cells kept.
        Assert.True(Office.ExcelDeleteRow(1));
        Assert.True(Office.ExcelDeleteColumn(1));
        Assert.True(Office.ExcelSetRowHeight(1, 20) && Office.ExcelSetColumnWidth(2, 12.5));
        Assert.True(Office.ExcelInsertPageBreakInRow(2) && Office.ExcelInsertPageBreakInColumn(2));
        Assert.True(Office.ExcelCopyToClipboard());
        Assert.Equal("\tb1\nautomated\t\n", Clipboard.GetText());
        // Positions -1, 0 and 2 are all accepted, taking the count from 1 to 4 and raising
        // WorkbookNewSheet three times.
        Assert.True(Office.ExcelAddWorkSheet(-1));
        Assert.True(Office.ExcelAddWorkSheet(0));
        Assert.True(Office.ExcelAddWorkSheet(2));
        Assert.Equal(4, Office.ExcelGetWorkSheetCount());
        // Activating sheet 4 raises SheetDeactivate then SheetActivate. Pasting "x\ty\nz" fills
        // A1, B1 and A2, so column 1, row 2 reads z.
        Assert.True(Office.ExcelActivateWorkSheet(4));
        Assert.True(Office.ExcelPasteStringToWorksheet("x\ty\nz"));
        Assert.Equal("z", Office.ExcelGetCellValue(1, 2));
        Assert.True(Office.ExcelDeleteWorkSheet(1));
        Assert.True(Office.SaveAs(host.PathOf("book.xls")));
        // In the saved text a form feed starts each written sheet, a newline ends each row and a
        // tab splits the cells.
        Assert.Equal("\f\tb1\nautomated\t\n\fx\ty\nz\t\n", File.ReadAllText(host.PathOf("book.xls")));
        // After the inserts and the deletion, the first sheet, with its row height and column
        // break, is expected at position 2.
        dynamic sheet = ((dynamic)Office.ActiveDocument()).Worksheets(2);
        Assert.Equal(20.0, (double)sheet.RowHeights[1]);
        Assert.Contains(2, (IEnumerable<int>)sheet.ColumnBreaks);
        Assert.Equal(new[] { "SheetChange", "SheetChange", "SheetChange", "SheetChange", "SheetChange", "WorkbookNewSheet", "WorkbookNewSheet", "WorkbookNewSheet", "SheetDeactivate", "SheetActivate", "SheetChange" }, raised);
    }

    [Fact]
    public void TheSlideShow()
    {
        // Four lines make four slides. The show position is 0 while no show runs.
        Office.OpenPowerPoint(host.Write("talk.ppt", "one\ntwo\nthree\nfour"), 0, 0, 1);
        Assert.Equal(4, Office.SlideGetCount());
        Assert.Equal(0, Office.SlideGetCurrentShowPosition());
        Assert.True(Office.SlideSetStartingSlide(2) && Office.SlideSetEndingSlide(3));
        // Played with true, the show starts at slide 2. The next two steps go to 3 and then back
        // to 2, so the show loops inside the 2 to 3 range.
        Assert.True(Office.SlideShowPlay(true));
        Assert.Equal(2, Office.SlideGetCurrentShowPosition());
        Assert.True(Office.SlideGotoNext());
        Assert.True(Office.SlideGotoNext());
        Assert.Equal(2, Office.SlideGetCurrentShowPosition());
        Assert.True(Office.SlideGotoLast() && Office.SlideGotoPrevious() && Office.SlideGotoFirst() && Office.SlideGotoPage(3));
        Assert.Equal(3, Office.SlideGetCurrentShowPosition());
        // Exiting resets the position to 0 and raises SlideShowEnd.
        Assert.True(Office.SlideShowExit());
        Assert.Equal(0, Office.SlideGetCurrentShowPosition());
        // Played with false, a step past the last slide ends the show: SlideGotoNext returns
        // false, the position falls to 0 and SlideShowEnd is raised.
        Assert.True(Office.SlideShowPlay(false));
        Assert.True(Office.SlideGotoLast());
        Assert.False(Office.SlideGotoNext());
        Assert.Equal(0, Office.SlideGetCurrentShowPosition());
        // An export with a size gives a 320 by 240 image, and one without a size gives 720 by 540.
        // The format name is accepted in upper or lower case.
        Assert.True(Office.SlideExportSlideToImage(1, host.PathOf("s.png"), "PNG", 320, 240));
        Assert.True(Office.SlideExportSlideToImage(2, host.PathOf("s.jpg"), "jpg"));
        using (Image png = Image.FromFile(host.PathOf("s.png")))
        using (Image jpg = Image.FromFile(host.PathOf("s.jpg")))
        {
            Assert.Equal(new Size(320, 240), png.Size);
            Assert.Equal(new Size(720, 540), jpg.Size);
        }
        Assert.Equal(new[] { "SlideShowBegin", "SlideShowNextSlide", "SlideShowNextSlide", "SlideShowNextSlide", "SlideShowNextSlide", "SlideShowNextSlide", "SlideShowNextSlide", "SlideShowEnd", "SlideShowBegin", "SlideShowNextSlide", "SlideShowEnd" }, raised);
    }

    [Fact]
    public void SheetMistakesAreRefused()
    {
        // With no document, the sheet count reads 0 rather than failing.
        Assert.Equal(0, Office.ExcelGetWorkSheetCount());
        Assert.False(Office.ExcelSetCellValue(1, 1, "x"));
        Office.NewWord();
        Assert.False(Office.ExcelAddWorkSheet(0));
        Assert.Equal(WrongType, Office.GetErrorCode());
        Office.NewExcel();
        // Deleting the only sheet is Refused. The calls after it use sheet numbers, rows, columns
        // or sizes out of range, or copy an empty sheet, and the last of them leaves BadArgument.
        Assert.False(Office.ExcelDeleteWorkSheet(1));
        Assert.Equal(Refused, Office.GetErrorCode());
        Assert.False(Office.ExcelActivateWorkSheet(2));
        Assert.False(Office.ExcelAddWorkSheet(3));
        Assert.False(Office.ExcelSetCellValue(0, 1, "x"));
        Assert.False(Office.ExcelInsertRow(0));
        Assert.False(Office.ExcelDeleteColumn(-1));
        Assert.False(Office.ExcelSetRowHeight(1, -2));
        Assert.False(Office.ExcelSetColumnWidth(1, -2));
        Assert.False(Office.ExcelCopyToClipboard());
        Assert.Equal(BadArgument, Office.GetErrorCode());
        // None of the failed calls changed the book: it still has one sheet and is not dirty.
        Assert.Equal(1, Office.ExcelGetWorkSheetCount());
        Assert.False(Office.IsDirty());
    }

    [Fact]
    public void SlideMistakesAreRefused()
    {
        // With no document, the slide count reads 0.
        Assert.Equal(0, Office.SlideGetCount());
        Office.NewExcel();
        Assert.False(Office.SlideShowPlay(false));
        Assert.Equal(WrongType, Office.GetErrorCode());
        Office.NewPowerPoint(1);
        // Before any show runs, navigation and exit fail. With one slide, start 2 and end 0 are
        // out of range.
        Assert.False(Office.SlideGotoNext());
        Assert.False(Office.SlideShowExit());
        Assert.False(Office.SlideSetStartingSlide(2));
        Assert.False(Office.SlideSetEndingSlide(0));
        // Slide 2 does not exist, TIFF is not accepted and a negative width fails; the last check
        // shows that no x.png was written.
        Assert.False(Office.SlideExportSlideToImage(2, host.PathOf("x.png"), "PNG"));
        Assert.False(Office.SlideExportSlideToImage(1, host.PathOf("x.tif"), "TIFF"));
        Assert.False(Office.SlideExportSlideToImage(1, host.PathOf("x.png"), "PNG", -1, 10));
        // In a one-slide show, stepping back and going to page 2 both fail, and the position stays
        // on slide 1.
        Office.SlideShowPlay(false);
        Assert.False(Office.SlideGotoPrevious());
        Assert.False(Office.SlideGotoPage(2));
        Assert.Equal(BadArgument, Office.GetErrorCode());
        Assert.Equal(1, Office.SlideGetCurrentShowPosition());
        Assert.False(File.Exists(host.PathOf("x.png")));
    }
}
