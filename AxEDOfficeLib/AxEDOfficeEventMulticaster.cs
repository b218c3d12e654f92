/*
 * Receives event calls from the EDOffice COM control through the _DEDOfficeEvents interface and
 * hands each one to the AxEDOffice wrapper passed to the constructor. The only shared state is
 * that parent reference, which is set once and then read by every handler. Each handler builds a
 * new, empty EventArgs and calls the parent's RaiseOn method of the same name, with the parent as
 * the sender. No data from the control reaches .NET handlers this way, and no result flows back to
 * the control.
 */
#pragma warning disable 1591

namespace AxEDOfficeLib {
    
    
    /// <summary>
    /// With ClassInterfaceType.None, COM sees only the _DEDOfficeEvents interface this class
    /// implements, so the control can call these handlers through that event interface and no class
    /// interface is exposed.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class AxEDOfficeEventMulticaster : EDOfficeLib._DEDOfficeEvents {
        
        /// <summary>
        /// The wrapper that owns the .NET events. It is read on every callback, and the class never
        /// reassigns it after construction.
        /// </summary>
        private AxEDOffice parent;
        
        /// <summary>
        /// The constructor does not check parent for null. If it is null, each later callback
        /// throws a NullReferenceException when it calls a RaiseOn method.
        /// </summary>
        public AxEDOfficeEventMulticaster(AxEDOffice parent) {
            this.parent = parent;
        }
        
        /// <summary>
        /// Every handler is virtual, so a subclass can override one to act before forwarding or to
        /// skip forwarding.
        /// </summary>
        public virtual void NotifyCtrlReady() {
            System.EventArgs e = new System.EventArgs();
            // The sender is the parent, not this multicaster, so subscribers see the control they
            // attached their handlers to.
            parent.RaiseOnNotifyCtrlReady(parent, e);
        }
        
        /// <summary>
        /// The document lifecycle callbacks below all follow the same pattern: one empty EventArgs,
        /// then one forwarding call.
        /// </summary>
        public virtual void NewDocument() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnNewDocument(parent, e);
        }
        
        public virtual void BeforeDocumentOpened() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnBeforeDocumentOpened(parent, e);
        }
        
        public virtual void DocumentOpened() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnDocumentOpened(parent, e);
        }
        
        /// <summary>
        /// The names say "before", but the EventArgs has no cancel property. A subscriber therefore
        /// cannot veto the close from here.
        /// </summary>
        public virtual void BeforeDocumentClosed() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnBeforeDocumentClosed(parent, e);
        }
        
        /// <summary>
        /// As with closing, a save notification gives subscribers no way to stop or change the
        /// save.
        /// </summary>
        public virtual void BeforeDocumentSaved() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnBeforeDocumentSaved(parent, e);
        }
        
        /// <summary>
        /// The right-click and double-click notifications likewise carry no cancel flag or cursor
        /// position back to the control.
        /// </summary>
        public virtual void WindowBeforeRightClick() {
            // The empty EventArgs carries no click details. Any click or selection state has to be
            // read from the parent control.
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnWindowBeforeRightClick(parent, e);
        }
        
        public virtual void WindowBeforeDoubleClick() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnWindowBeforeDoubleClick(parent, e);
        }
        
        public virtual void WindowSelectionChange() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnWindowSelectionChange(parent, e);
        }
        
        /// <summary>
        /// This gives only notice of printing; nothing returned here can stop the print.
        /// </summary>
        public virtual void DocumentBeforePrint() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnDocumentBeforePrint(parent, e);
        }
        
        public virtual void WindowActivate() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnWindowActivate(parent, e);
        }
        
        public virtual void WindowDeactivate() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnWindowDeactivate(parent, e);
        }
        
        /// <summary>
        /// The download and upload callbacks carry no file name, URL or status, so completion is
        /// signalled without details.
        /// </summary>
        public virtual void BeforeDownloadFile() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnBeforeDownloadFile(parent, e);
        }
        
        public virtual void DownloadFileComplete() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnDownloadFileComplete(parent, e);
        }
        
        public virtual void UploadComplete() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnUploadComplete(parent, e);
        }
        
        /// <summary>
        /// This is forwarded like every other callback, with no extra data.
        /// </summary>
        public virtual void IESecurityReminder() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnIESecurityReminder(parent, e);
        }
        
        /// <summary>
        /// The spreadsheet events below pass no sheet, range or workbook identity. A handler that
        /// needs one must query the control itself.
        /// </summary>
        public virtual void SheetActivate() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnSheetActivate(parent, e);
        }
        
        public virtual void SheetDeactivate() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnSheetDeactivate(parent, e);
        }
        
        public virtual void SheetCalculate() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnSheetCalculate(parent, e);
        }
        
        public virtual void SheetChange() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnSheetChange(parent, e);
        }
        
        public virtual void WorkbookNewSheet() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnWorkbookNewSheet(parent, e);
        }
        
        /// <summary>
        /// The presentation and slide show callbacks below also pass no slide index or presentation
        /// object.
        /// </summary>
        public virtual void PresentationNewSlide() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnPresentationNewSlide(parent, e);
        }
        
        public virtual void SlideShowBegin() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnSlideShowBegin(parent, e);
        }
        
        public virtual void SlideShowEnd() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnSlideShowEnd(parent, e);
        }
        
        public virtual void SlideShowNextBuild() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnSlideShowNextBuild(parent, e);
        }
        
        public virtual void SlideShowNextSlide() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnSlideShowNextSlide(parent, e);
        }
        
        public virtual void SlideSelectionChanged() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnSlideSelectionChanged(parent, e);
        }
        
        /// <summary>
        /// The scheme change is reported without the old or new colours.
        /// </summary>
        public virtual void ColorSchemeChanged() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnColorSchemeChanged(parent, e);
        }
        
        /// <summary>
        /// Each click raises one event. If several clicks arrive, they are forwarded one at a time
        /// in the order the control makes the calls.
        /// </summary>
        public virtual void SlideShowNextClick() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnSlideShowNextClick(parent, e);
        }
    }
}
#pragma warning restore 1591
