/*
 * Declares the control's callable surface: properties plus methods for Word, Excel, slides, Visio
 * and Project documents, printing, HTTP and FTP transfer, temporary files and opening, saving and
 * closing documents. The enums of this namespace appear as typed parameters, and their numbers are
 * what the control receives. Parameters typed object and marked Optional can be given a boxed
 * value or left out. Parameters without that mark must always be supplied, even where a plain int
 * or bool might look optional.
 */
namespace EDOfficeLib
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// The control's dispatch interface, as AxEDOffice calls it. Each method stands once, with
    /// every parameter of its longest overload; the short overloads of AxEDOffice find it by name
    /// and pass Missing.Value for the optional arguments they leave out, which Invoke takes only
    /// for a parameter marked Optional.
    /// </summary>
    public interface _DEDOffice
    {
        /// <summary>
        /// None of the properties carry attributes here, so a caller reads and writes them through
        /// the same member names the control exposes.
        /// </summary>
        bool Toolbars { get; set; }
        string LicenseName { get; set; }
        string LicenseCode { get; set; }
        /// <summary>An OLE color.</summary>
        uint BorderColor { get; set; }
        /// <summary>
        /// A plain int, not an enum, so no value is checked or restricted on this side.
        /// </summary>
        int BorderStyle { get; set; }

        bool ExcelInsertPageBreakInRow(int row);
        bool ExcelInsertPageBreakInColumn(int column);
        bool ExcelCopyToClipboard();
        bool ExcelPasteStringToWorksheet(string bstText);
        bool SlideShowExit();
        bool SlideGotoFirst();
        bool SlideGotoPrevious();
        bool SlideGotoNext();
        bool SlideGotoLast();
        bool SlideGotoPage(int nPage);
        int SlideGetCount();
        int SlideGetCurrentShowPosition();
        bool SlideSetStartingSlide(int start);
        bool SlideSetEndingSlide(int end);
        /// <summary>
        /// Width and height are object, so a caller can leave out one or both and let the control
        /// choose.
        /// </summary>
        bool SlideExportSlideToImage(int index, string filePath, string filterName, [Optional] object width, [Optional] object height);
        bool NewWord([Optional] object templatePath, [Optional] object newTemplate);
        /// <summary>
        /// Only fileName is required; the nine object parameters after it can each be left out
        /// separately, in any combination.
        /// </summary>
        bool OpenWord(string fileName, [Optional] object confirmConversions, [Optional] object readOnly, [Optional] object addToRecentFiles, [Optional] object passwordDocument, [Optional] object passwordTemplate, [Optional] object revert, [Optional] object writePasswordDocument, [Optional] object writePasswordTemplate, [Optional] object format);
        bool NewExcel([Optional] object template);
        bool OpenExcel(string fileName, [Optional] object updateLinks, [Optional] object readOnly, [Optional] object format, [Optional] object password, [Optional] object writeResPassword, [Optional] object ignoreReadOnlyRecommended, [Optional] object origin, [Optional] object delimiter, [Optional] object editable, [Optional] object notify, [Optional] object converter, [Optional] object addToMru);
        /// <summary>
        /// An int rather than bool, so a caller passes a number here and not true or false.
        /// </summary>
        bool NewPowerPoint(int withWindow);
        /// <summary>
        /// None of the three int parameters is Optional, so a call must give all four arguments.
        /// </summary>
        bool OpenPowerPoint(string fileName, int readOnly, int untitled, int withWindow);
        bool NewVisio(string templatePath);
        /// <summary>
        /// Declared short, so the value a caller passes must fit in 16 bits.
        /// </summary>
        bool OpenVisio(string fileName, short flags);
        bool NewProject([Optional] object summaryInfo, [Optional] object template, [Optional] object fileNewDialog, [Optional] object fileNewWorkpane);
        /// <summary>
        /// Every parameter, even name, is Optional, so a call with no arguments is legal at this
        /// level.
        /// </summary>
        bool OpenProject([Optional] object name, [Optional] object readOnly, [Optional] object merge, [Optional] object taskInformation, [Optional] object table, [Optional] object sheet, [Optional] object noAuto, [Optional] object userID, [Optional] object databasePassWord, [Optional] object formatID, [Optional] object map, [Optional] object openPool, [Optional] object password, [Optional] object writeResPassword, [Optional] object ignoreReadOnlyRecommended, [Optional] object xMLName);
        string GetActivePrinter();
        void SetActivePrinter(string printerName);
        void SetAppFocus();
        void ExitOfficeApp();
        int GetOfficeHwnd();
        string GetOfficeVersion();
        void AboutBox();
        int WordGetBookmarkCount();
        /// <summary>
        /// The bool chooses between the two strings kept for the bookmark at pos;
        /// WordGetBookmarkCount gives the number of bookmarks to loop over.
        /// </summary>
        string WordReadBookmarkInfo(int pos, bool nameOrValue);
        bool WordWriteBookmarkInfo(string name, string value);
        bool WordInsertFile(string filePath, [Optional] object inDocPos);
        bool WordInsertText(string text, [Optional] object inDocPos);
        bool WordInsertPicture(string filePath, bool inlineObject, [Optional] object inDocPos);
        bool WordInsertBreak(WdBreakType breakType);
        /// <summary>
        /// wdGoToFirst and wdGoToAbsolute both have the value 1, so the control gets the same
        /// number for either one.
        /// </summary>
        bool WordGotoItem(WdGoToItem what, WdGoToDirection which, [Optional] object count, [Optional] object name);
        bool WordReplaceText(string text, string replaceText, bool matchWholeWord, bool matchCase);
        bool WordMergeAndCompare(string targetFilePath);
        bool WordDisableDragAndDrop(bool disable);
        int WordGetRevisionCount();
        /// <summary>
        /// WdRevision selects the field of the revision at pos; every field comes back as a string,
        /// so a date or type has to be parsed by the caller.
        /// </summary>
        string WordReadRevisionInfo(int pos, WdRevision revType);
        bool WordAcceptRevision(int pos, bool accept);
        bool WordCopyToClipboard();
        bool WordCopyToClipboardAsPicture();
        bool WordPasteFromClipboard([Optional] object inDocPos);
        bool WordPasteSpecialFromClipboard(WdPasteDataType lFormatType, bool vFloatOverText, [Optional] object inDocPos);
        int WordGetCurrentPageIndex();
        int WordGetPageCount();
        bool ExcelAddWorkSheet(int index);
        bool ExcelDeleteWorkSheet(int index);
        bool ExcelActivateWorkSheet(int index);
        int ExcelGetWorkSheetCount();
        /// <summary>
        /// Column comes before row: ExcelSetCellValue(3, 2, "x") passes column 3 and row 2.
        /// ExcelGetCellValue follows the same order.
        /// </summary>
        bool ExcelSetCellValue(int column, int row, string value);
        string ExcelGetCellValue(int column, int row);
        bool ExcelSetRowHeight(int row, double height);
        bool ExcelSetColumnWidth(int column, double width);
        bool ExcelDeleteRow(int row);
        bool ExcelDeleteColumn(int column);
        bool ExcelInsertRow(int row);
        bool ExcelInsertColumn(int column);
        bool HttpOpenFileFromStream(string webUrl, string progId, [Optional] object webUsername, [Optional] object webPassword);
        string HttpDownloadFileToTempDir(string webUrl, [Optional] object webUsername, [Optional] object webPassword);
        bool FtpConnect(string webUrl, [Optional] object webUsername, [Optional] object webPassword);
        bool FtpDownloadFile(string remoteFile, string localFile);
        bool FtpUploadFile(string localFile, string remoteFile, bool overWrite);
        bool FtpDisConnect();
        int GetErrorCode();
        string GetTempFilePath([Optional] object refFileName);
        bool ClearTempFiles();
        string GetDocumentName();
        string GetDocumentFullName();
        bool WordDisableSaveHotKey(bool disable);
        bool WordDisablePrintHotKey(bool disable);
        bool WordDisableCopyHotKey(bool disable);
        /// <summary>
        /// protectType is a plain int, while the password can be left out.
        /// </summary>
        bool ProtectDoc(int protectType, [Optional] object password);
        bool UnProtectDoc([Optional] object password);
        bool DisableViewRightClickMenu(bool disable);
        bool DisplayRuler(bool show);
        bool DisplayGridline(bool show);
        bool SwitchViewType(int viewType);
        bool ViewZoomTo(int fitType, [Optional] object zoomFactor);
        string GetCurrentProgID();
        bool SlideShowPlay(bool bLoopUntilStopped);
        /// <summary>
        /// The enum holds two values, print and Save As, and each call switches one of them.
        /// </summary>
        bool DisableFileCommand(WdUIType uIType, bool disable);
        bool UpdateOffice2003ToolbarButton(int officeID, bool visible, bool enabled);
        bool InvisibleOffice2003Toolbar(string toolbarName);
        bool SetComponentSize(int width, int height);
        void ShowRibbonTitlebar(bool show);
        void ShowMenubar(bool show);
        /// <summary>
        /// CommandType holds only cmdTypeClose, so this call can switch only that command.
        /// </summary>
        void DisableStandardCommand(CommandType cmdType, bool disable);
        bool WordShowRevisions(bool show);
        bool WordAcceptAllRevisions(bool receipt);
        bool IsOfficeInstalled(string progId);
        /// <summary>
        /// Returns object, so the caller gets a late-bound reference and has to cast it or use
        /// dynamic to reach its members.
        /// </summary>
        object ActiveDocument();
        object GetApplication();
        bool CreateNew(string progId);
        /// <summary>
        /// progId can be left out; when it is given it names the kind of document to open.
        /// </summary>
        bool Open(string fileName, [Optional] object progId);
        bool Save();
        bool SaveAs(string filePath, [Optional] object fileFormat);
        bool CloseDoc([Optional] object saveChanges);
        bool IsDirty();
        bool IsOpened();
        bool OpenFileDialog([Optional] object filter);
        bool SaveFileDialog([Optional] object filter);
        bool PrintDialog();
        /// <summary>
        /// The range value is required; fromPage, toPage, pages and copies are all Optional.
        /// </summary>
        bool PrintOut(WdPrintOutRange printRange, [Optional] object fromPage, [Optional] object toPage, [Optional] object pages, [Optional] object copies);
        bool PrintPreview();
        bool PrintPreviewExit();
        bool SetValue(string name, string value);
        bool HttpInit();
        bool HttpAddPostString(string name, string value);
        bool HttpAddPostFile(string localFilePath, [Optional] object newFileName);
        /// <summary>
        /// Both parameters are Optional, unlike HttpAddPostFile, whose local path is required.
        /// </summary>
        bool HttpAddPostOpenedFile([Optional] object newFileName, [Optional] object fileFormat);
        bool HttpPost(string webUrl, [Optional] object webUsername, [Optional] object webPassword);
    }
}
