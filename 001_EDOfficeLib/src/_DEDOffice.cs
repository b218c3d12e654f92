namespace EDOfficeLib
{
    /// <summary>
    /// The control's dispatch interface, as AxEDOffice calls it. Each method stands once, with
    /// every parameter of its longest overload; the short overloads of AxEDOffice find it by name
    /// and pass Missing.Value for the optional arguments they leave out.
    /// </summary>
    public interface _DEDOffice
    {
        bool Toolbars { get; set; }
        string LicenseName { get; set; }
        string LicenseCode { get; set; }
        /// <summary>An OLE color.</summary>
        uint BorderColor { get; set; }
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
        bool SlideExportSlideToImage(int index, string filePath, string filterName, object width, object height);
        bool NewWord(object templatePath, object newTemplate);
        bool OpenWord(string fileName, object confirmConversions, object readOnly, object addToRecentFiles, object passwordDocument, object passwordTemplate, object revert, object writePasswordDocument, object writePasswordTemplate, object format);
        bool NewExcel(object template);
        bool OpenExcel(string fileName, object updateLinks, object readOnly, object format, object password, object writeResPassword, object ignoreReadOnlyRecommended, object origin, object delimiter, object editable, object notify, object converter, object addToMru);
        bool NewPowerPoint(int withWindow);
        bool OpenPowerPoint(string fileName, int readOnly, int untitled, int withWindow);
        bool NewVisio(string templatePath);
        bool OpenVisio(string fileName, short flags);
        bool NewProject(object summaryInfo, object template, object fileNewDialog, object fileNewWorkpane);
        bool OpenProject(object name, object readOnly, object merge, object taskInformation, object table, object sheet, object noAuto, object userID, object databasePassWord, object formatID, object map, object openPool, object password, object writeResPassword, object ignoreReadOnlyRecommended, object xMLName);
        string GetActivePrinter();
        void SetActivePrinter(string printerName);
        void SetAppFocus();
        void ExitOfficeApp();
        int GetOfficeHwnd();
        string GetOfficeVersion();
        void AboutBox();
        int WordGetBookmarkCount();
        string WordReadBookmarkInfo(int pos, bool nameOrValue);
        bool WordWriteBookmarkInfo(string name, string value);
        bool WordInsertFile(string filePath, object inDocPos);
        bool WordInsertText(string text, object inDocPos);
        bool WordInsertPicture(string filePath, bool inlineObject, object inDocPos);
        bool WordInsertBreak(WdBreakType breakType);
        bool WordGotoItem(WdGoToItem what, WdGoToDirection which, object count, object name);
        bool WordReplaceText(string text, string replaceText, bool matchWholeWord, bool matchCase);
        bool WordMergeAndCompare(string targetFilePath);
        bool WordDisableDragAndDrop(bool disable);
        int WordGetRevisionCount();
        string WordReadRevisionInfo(int pos, WdRevision revType);
        bool WordAcceptRevision(int pos, bool accept);
        bool WordCopyToClipboard();
        bool WordCopyToClipboardAsPicture();
        bool WordPasteFromClipboard(object inDocPos);
        bool WordPasteSpecialFromClipboard(WdPasteDataType lFormatType, bool vFloatOverText, object inDocPos);
        int WordGetCurrentPageIndex();
        int WordGetPageCount();
        bool ExcelAddWorkSheet(int index);
        bool ExcelDeleteWorkSheet(int index);
        bool ExcelActivateWorkSheet(int index);
        int ExcelGetWorkSheetCount();
        bool ExcelSetCellValue(int column, int row, string value);
        string ExcelGetCellValue(int column, int row);
        bool ExcelSetRowHeight(int row, double height);
        bool ExcelSetColumnWidth(int column, double width);
        bool ExcelDeleteRow(int row);
        bool ExcelDeleteColumn(int column);
        bool ExcelInsertRow(int row);
        bool ExcelInsertColumn(int column);
        bool HttpOpenFileFromStream(string webUrl, string progId, object webUsername, object webPassword);
        string HttpDownloadFileToTempDir(string webUrl, object webUsername, object webPassword);
        bool FtpConnect(string webUrl, object webUsername, object webPassword);
        bool FtpDownloadFile(string remoteFile, string localFile);
        bool FtpUploadFile(string localFile, string remoteFile, bool overWrite);
        bool FtpDisConnect();
        int GetErrorCode();
        string GetTempFilePath(object refFileName);
        bool ClearTempFiles();
        string GetDocumentName();
        string GetDocumentFullName();
        bool WordDisableSaveHotKey(bool disable);
        bool WordDisablePrintHotKey(bool disable);
        bool WordDisableCopyHotKey(bool disable);
        bool ProtectDoc(int protectType, object password);
        bool UnProtectDoc(object password);
        bool DisableViewRightClickMenu(bool disable);
        bool DisplayRuler(bool show);
        bool DisplayGridline(bool show);
        bool SwitchViewType(int viewType);
        bool ViewZoomTo(int fitType, object zoomFactor);
        string GetCurrentProgID();
        bool SlideShowPlay(bool bLoopUntilStopped);
        bool DisableFileCommand(WdUIType uIType, bool disable);
        bool UpdateOffice2003ToolbarButton(int officeID, bool visible, bool enabled);
        bool InvisibleOffice2003Toolbar(string toolbarName);
        bool SetComponentSize(int width, int height);
        void ShowRibbonTitlebar(bool show);
        void ShowMenubar(bool show);
        void DisableStandardCommand(CommandType cmdType, bool disable);
        bool WordShowRevisions(bool show);
        bool WordAcceptAllRevisions(bool receipt);
        bool IsOfficeInstalled(string progId);
        object ActiveDocument();
        object GetApplication();
        bool CreateNew(string progId);
        bool Open(string fileName, object progId);
        bool Save();
        bool SaveAs(string filePath, object fileFormat);
        bool CloseDoc(object saveChanges);
        bool IsDirty();
        bool IsOpened();
        bool OpenFileDialog(object filter);
        bool SaveFileDialog(object filter);
        bool PrintDialog();
        bool PrintOut(WdPrintOutRange printRange, object fromPage, object toPage, object pages, object copies);
        bool PrintPreview();
        bool PrintPreviewExit();
        bool SetValue(string name, string value);
        bool HttpInit();
        bool HttpAddPostString(string name, string value);
        bool HttpAddPostFile(string localFilePath, object newFileName);
        bool HttpAddPostOpenedFile(object newFileName, object fileFormat);
        bool HttpPost(string webUrl, object webUsername, object webPassword);
    }
}
