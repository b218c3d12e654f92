namespace EDOfficeLib
{
    /// <summary>The kinds of break, with the values of Word's WdBreakType.</summary>
    public enum WdBreakType
    {
        wdSectionBreakNextPage = 2,
        wdSectionBreakContinuous = 3,
        wdLineBreak = 6,
        wdPageBreak = 7,
    }

    /// <summary>What WordGotoItem moves to, with the values of Word's WdGoToItem.</summary>
    public enum WdGoToItem
    {
        wdGoToBookmark = -1,
        wdGoToPage = 1,
        wdGoToLine = 3,
    }

    /// <summary>Where WordGotoItem moves, with the values of Word's WdGoToDirection.</summary>
    public enum WdGoToDirection
    {
        wdGoToLast = -1,
        wdGoToFirst = 1,
        wdGoToAbsolute = 1,
        wdGoToNext = 2,
        wdGoToPrevious = 3,
    }

    /// <summary>What WordReadRevisionInfo reads of a revision.</summary>
    public enum WdRevision
    {
        wdRevisionAuthor = 0,
        wdRevisionDate = 1,
        wdRevisionText = 2,
        wdRevisionType = 3,
    }

    /// <summary>The formats of WordPasteSpecialFromClipboard, with the values of Word's WdPasteDataType.</summary>
    public enum WdPasteDataType
    {
        wdPasteText = 2,
        wdPasteBitmap = 4,
    }

    /// <summary>The file commands that DisableFileCommand turns off.</summary>
    public enum WdUIType
    {
        wdUIDisablePrint = 1,
        wdUIDisableSaveAs = 2,
    }

    /// <summary>The standard (title bar) commands that DisableStandardCommand turns off.</summary>
    public enum CommandType
    {
        cmdTypeClose = 1,
    }

    /// <summary>What PrintOut prints, with the values of Word's WdPrintOutRange.</summary>
    public enum WdPrintOutRange
    {
        wdPrintAllDocument = 0,
        wdPrintCurrentPage = 2,
        wdPrintFromTo = 3,
        wdPrintRangeOfPages = 4,
    }
}
