/*
 * Wraps an ActiveX document-editing control in a Windows Forms AxHost so .NET code can drive it
 * through typed properties, methods and events. Each property accessor and each ordinary public
 * method first checks the ocx field and then forwards to the _DEDOffice interface.
 * AttachInterfaces fills that field, or CreateHandle does when not running on Windows NT.
 * Overloads that leave out optional arguments build an argument array padded with Missing.Value
 * and call the interface method through reflection. Events run the other way: CreateSink, or
 * CreateHandle off Windows, connects an AxEDOfficeEventMulticaster built around this wrapper to
 * the control's connection point. The internal RaiseOn methods then invoke the handlers stored in
 * the per-event delegate fields.
 */
namespace AxEDOfficeLib {
    using System;
    using System.ComponentModel;
    using System.Drawing;
    using System.Drawing.Design;
    using System.Diagnostics.CodeAnalysis;
    using System.Windows.Forms;
    using System.Runtime.InteropServices;
    
    
    /// <remarks>
    ///提供在 Windows 窗体中承载非托管对象的类。 此类作为基类供主机包含和控制 ActiveX 控件。
    ///在创建 ActiveX 控件的包装时，应始终从此类继承。
    ///</remarks>
    [DefaultEvent("NotifyCtrlReady")]
    [DesignTimeVisibleAttribute(true)]
    [ClsidAttribute("{7677e74e-5831-4c9e-a2dd-9b1ef9df2db4}")]
    public class AxEDOffice : System.Windows.Forms.AxHost {
        /// <summary>
        /// Null until AttachInterfaces succeeds, or off Windows until CreateHandle has made the
        /// control. Every member tests it first, so calls made before the control's handle exists
        /// fail fast instead of with a NullReferenceException.
        /// </summary>
        private EDOfficeLib._DEDOffice ocx;
        /// <summary>
        /// Sink object handed to the control's connection point, built with a reference to this
        /// wrapper. CreateSink and the off-Windows branch of CreateHandle each assign a fresh
        /// instance, so the field names whichever sink was made last. DetachSink disconnects
        /// through the cookie but leaves this field set.
        /// </summary>
        private AxEDOfficeEventMulticaster eventMulticaster;
        /// <summary>
        /// Created in CreateSink and used only by DetachSink. It is null whenever sink creation
        /// failed, and off Windows, where CreateHandle advises the multicaster without a cookie.
        /// </summary>
        private AxHost.ConnectionPointCookie cookie;
        /// <summary>
        /// One backing delegate per event. A null field means no subscribers, and the Raise methods
        /// test for that before invoking.
        /// </summary>
        private System.EventHandler onNotifyCtrlReadyEvent;
        /// <summary>
        /// Like onNotifyCtrlReadyEvent, each field from here down is written only by the add and
        /// remove accessors of the event whose name it embeds, and read only by the matching
        /// RaiseOn method. Adding a new event in this class takes all three pieces: field, accessor
        /// pair and RaiseOn method.
        /// </summary>
        private System.EventHandler onNewDocumentEvent;
        private System.EventHandler onBeforeDocumentOpenedEvent;
        private System.EventHandler onDocumentOpenedEvent;
        private System.EventHandler onBeforeDocumentClosedEvent;
        private System.EventHandler onBeforeDocumentSavedEvent;
        private System.EventHandler onWindowBeforeRightClickEvent;
        private System.EventHandler onWindowBeforeDoubleClickEvent;
        private System.EventHandler onWindowSelectionChangeEvent;
        private System.EventHandler onDocumentBeforePrintEvent;
        private System.EventHandler onWindowActivateEvent;
        private System.EventHandler onWindowDeactivateEvent;
        private System.EventHandler onBeforeDownloadFileEvent;
        private System.EventHandler onDownloadFileCompleteEvent;
        private System.EventHandler onUploadCompleteEvent;
        private System.EventHandler onIESecurityReminderEvent;
        private System.EventHandler onSheetActivateEvent;
        private System.EventHandler onSheetDeactivateEvent;
        private System.EventHandler onSheetCalculateEvent;
        private System.EventHandler onSheetChangeEvent;
        private System.EventHandler onWorkbookNewSheetEvent;
        private System.EventHandler onPresentationNewSlideEvent;
        private System.EventHandler onSlideShowBeginEvent;
        private System.EventHandler onSlideShowEndEvent;
        private System.EventHandler onSlideShowNextBuildEvent;
        private System.EventHandler onSlideShowNextSlideEvent;
        private System.EventHandler onSlideSelectionChangedEvent;
        private System.EventHandler onColorSchemeChangedEvent;
        private System.EventHandler onSlideShowNextClickEvent;
        
        /// <summary>
        /// The string passed to the base constructor must equal the ClsidAttribute GUID, because
        /// AxHost creates the control from it.
        /// </summary>
        public AxEDOffice() : 
                base("7677e74e-5831-4c9e-a2dd-9b1ef9df2db4") {
            // Routes the designer's About command to AboutBox, which throws if the control has not
            // been attached yet.
            this.SetAboutBoxDelegate(new AboutBoxDelegate(this.AboutBox));
        }
        
        /// <summary>
        /// Hidden from designer serialization because reading the value needs a live control.
        /// Serializing it at design time would hit the null-ocx exception.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispId(1)]
        public virtual bool Toolbars {
            // Each read crosses into the control, and nothing is cached in the wrapper, so the
            // result reflects the control's own state at the moment of the call.
            get {
                // PropertyGet tells the exception this was a read, so its message tells a
                // premature get apart from a premature set of the same property.
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Toolbars", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Toolbars;
            }
            // The value is handed straight to the control and not kept here, so if the control
            // instance is replaced, this wrapper has nothing to replay.
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Toolbars", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Toolbars = value;
            }
        }
        
        /// <summary>
        /// Hidden from designer serialization, so a license name entered in the designer is not
        /// written into generated form code. It must be assigned at run time once ocx is set, or
        /// the setter throws.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispId(2)]
        public virtual string LicenseName {
            // Passes the control's string through unchanged. A null BSTR from the control arrives
            // as a null string, so callers should not assume an empty string.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("LicenseName", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.LicenseName;
            }
            // No validation or trimming: null, empty or very long names all reach the control
            // exactly as given.
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("LicenseName", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.LicenseName = value;
            }
        }
        
        /// <summary>
        /// Same hidden, live-only pattern as LicenseName. The wrapper never sets either license
        /// value on its own, so both stay at whatever the control holds until application code
        /// writes them.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispId(3)]
        public virtual string LicenseCode {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("LicenseCode", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.LicenseCode;
            }
            // No order between setting the code and setting the name is enforced here; any
            // dependency between the two belongs to the control.
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("LicenseCode", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.LicenseCode = value;
            }
        }
        
        /// <summary>
        /// The control stores an OLE color as a 32-bit value. The getter and setter convert through
        /// ColorTranslator, as AxHost's helpers do, so callers work with System.Drawing.Color.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispId(4)]
        [ComAliasName("System.UInt32")]
        public virtual System.Drawing.Color BorderColor {
            // The uint from the control is cast to int because ColorTranslator.FromOle takes an
            // int. In the default unchecked context a value with the top bit set becomes negative,
            // and FromOle reads that pattern as a reference to a system color.
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("BorderColor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Converts the stored OLE color to a Color. A setter round trip through
                // ColorTranslator.ToOle keeps the two representations consistent.
                return ColorTranslator.FromOle(((int)(this.ocx.BorderColor)));
            }
            // Example: Color.FromArgb(0x80, 0x12, 0x34, 0x56) gives ToOle 0x563412, stored as
            // 5649426. The alpha is dropped, so reading BorderColor back yields an opaque color
            // with red 0x12, green 0x34 and blue 0x56.
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("BorderColor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // The int-to-uint cast keeps the bit pattern in an unchecked context, so a system
                // color's negative OLE value crosses as the same 32 bits. In a checked context
                // that cast would raise OverflowException instead.
                this.ocx.BorderColor = ((uint)(ColorTranslator.ToOle(value)));
            }
        }
        
        /// <summary>
        /// A bare int with no range check in either accessor. Which numbers are meaningful is
        /// decided inside the control, and any value reaches it unchanged.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        [DispId(5)]
        public virtual int BorderStyle {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("BorderStyle", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.BorderStyle;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("BorderStyle", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.BorderStyle = value;
            }
        }
        
        /// <summary>
        /// The accessors are Synchronized, so they lock on this instance. Adding and removing
        /// handlers from several threads cannot lose a combine or remove, but raising an event
        /// takes no lock.
        /// </summary>
        public event System.EventHandler NotifyCtrlReady {
            // Synchronized locks on this wrapper instance, so code elsewhere that runs
            // lock(control) contends with every subscribe and unsubscribe on all of these events,
            // since every accessor here carries the same attribute.
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                // Delegate.Combine with a null field returns the new handler alone. Adding the
                // same handler twice makes it run twice.
                this.onNotifyCtrlReadyEvent = ((System.EventHandler)(System.Delegate.Combine(this.onNotifyCtrlReadyEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                // Delegate.Remove drops the last matching occurrence. Removing the only handler
                // sets the field back to null, and removing a handler that was never added changes
                // nothing.
                this.onNotifyCtrlReadyEvent = ((System.EventHandler)(System.Delegate.Remove(this.onNotifyCtrlReadyEvent, value)));
            }
        }
        
        /// <summary>
        /// Handlers receive only EventArgs, as with every event in this class. Any detail about the
        /// new document has to be read back from the control inside the handler, for instance
        /// through GetDocumentName or IsOpened.
        /// </summary>
        public event System.EventHandler NewDocument {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.onNewDocumentEvent = ((System.EventHandler)(System.Delegate.Combine(this.onNewDocumentEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.onNewDocumentEvent = ((System.EventHandler)(System.Delegate.Remove(this.onNewDocumentEvent, value)));
            }
        }
        
        /// <summary>
        /// Subscribing does not touch ocx, so handlers can be attached in a form constructor before
        /// the control exists. They start running once the sink is connected and
        /// RaiseOnBeforeDocumentOpened is called.
        /// </summary>
        public event System.EventHandler BeforeDocumentOpened {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.onBeforeDocumentOpenedEvent = ((System.EventHandler)(System.Delegate.Combine(this.onBeforeDocumentOpenedEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.onBeforeDocumentOpenedEvent = ((System.EventHandler)(System.Delegate.Remove(this.onBeforeDocumentOpenedEvent, value)));
            }
        }
        
        /// <summary>
        /// Nothing in this wrapper raises it when Open or OpenWord return. Handlers run only when
        /// RaiseOnDocumentOpened is called, so the methods' bool results and this event are
        /// separate signals.
        /// </summary>
        public event System.EventHandler DocumentOpened {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.onDocumentOpenedEvent = ((System.EventHandler)(System.Delegate.Combine(this.onDocumentOpenedEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.onDocumentOpenedEvent = ((System.EventHandler)(System.Delegate.Remove(this.onDocumentOpenedEvent, value)));
            }
        }
        
        /// <summary>
        /// EventArgs carries no cancel flag, so a handler cannot veto anything through this event.
        /// It can only observe, for example by querying IsDirty.
        /// </summary>
        public event System.EventHandler BeforeDocumentClosed {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.onBeforeDocumentClosedEvent = ((System.EventHandler)(System.Delegate.Combine(this.onBeforeDocumentClosedEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.onBeforeDocumentClosedEvent = ((System.EventHandler)(System.Delegate.Remove(this.onBeforeDocumentClosedEvent, value)));
            }
        }
        
        /// <summary>
        /// Like the other events, it gives handlers no channel to pass a result back. Any change a
        /// handler wants must go through the control's own methods.
        /// </summary>
        public event System.EventHandler BeforeDocumentSaved {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.onBeforeDocumentSavedEvent = ((System.EventHandler)(System.Delegate.Combine(this.onBeforeDocumentSavedEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.onBeforeDocumentSavedEvent = ((System.EventHandler)(System.Delegate.Remove(this.onBeforeDocumentSavedEvent, value)));
            }
        }
        
        /// <summary>
        /// Handlers run synchronously inside the RaiseOn call, so a slow handler delays the return
        /// to whatever code reported the event.
        /// </summary>
        public event System.EventHandler WindowBeforeRightClick {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.onWindowBeforeRightClickEvent = ((System.EventHandler)(System.Delegate.Combine(this.onWindowBeforeRightClickEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.onWindowBeforeRightClickEvent = ((System.EventHandler)(System.Delegate.Remove(this.onWindowBeforeRightClickEvent, value)));
            }
        }
        
        /// <summary>
        /// If a handler throws, the exception leaves RaiseOnWindowBeforeDoubleClick and later
        /// handlers in the chain do not run, because invoking a multicast delegate stops at the
        /// first exception.
        /// </summary>
        public event System.EventHandler WindowBeforeDoubleClick {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.onWindowBeforeDoubleClickEvent = ((System.EventHandler)(System.Delegate.Combine(this.onWindowBeforeDoubleClickEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.onWindowBeforeDoubleClickEvent = ((System.EventHandler)(System.Delegate.Remove(this.onWindowBeforeDoubleClickEvent, value)));
            }
        }
        
        /// <summary>
        /// Handlers are invoked in the order they were added, because Delegate.Combine appends each
        /// new handler to the end of the invocation list.
        /// </summary>
        public event System.EventHandler WindowSelectionChange {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.onWindowSelectionChangeEvent = ((System.EventHandler)(System.Delegate.Combine(this.onWindowSelectionChangeEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.onWindowSelectionChangeEvent = ((System.EventHandler)(System.Delegate.Remove(this.onWindowSelectionChangeEvent, value)));
            }
        }
        
        /// <summary>
        /// The sender handlers receive is whatever the caller of RaiseOnDocumentBeforePrint
        /// supplies. This class does not substitute itself, so handlers should not assume sender is
        /// the AxEDOffice.
        /// </summary>
        public event System.EventHandler DocumentBeforePrint {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.onDocumentBeforePrintEvent = ((System.EventHandler)(System.Delegate.Combine(this.onDocumentBeforePrintEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.onDocumentBeforePrintEvent = ((System.EventHandler)(System.Delegate.Remove(this.onDocumentBeforePrintEvent, value)));
            }
        }
        
        /// <summary>
        /// Removing a handler from inside another handler of this event does not alter the
        /// invocation already in progress, because delegates are immutable and the running call
        /// holds the old list.
        /// </summary>
        public event System.EventHandler WindowActivate {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.onWindowActivateEvent = ((System.EventHandler)(System.Delegate.Combine(this.onWindowActivateEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.onWindowActivateEvent = ((System.EventHandler)(System.Delegate.Remove(this.onWindowActivateEvent, value)));
            }
        }
        
        /// <summary>
        /// Handlers that touch other Windows Forms controls must check InvokeRequired themselves,
        /// since the RaiseOn methods do not marshal to the UI thread.
        /// </summary>
        public event System.EventHandler WindowDeactivate {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.onWindowDeactivateEvent = ((System.EventHandler)(System.Delegate.Combine(this.onWindowDeactivateEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.onWindowDeactivateEvent = ((System.EventHandler)(System.Delegate.Remove(this.onWindowDeactivateEvent, value)));
            }
        }
        
        /// <summary>
        /// Subscribing the same handler twice makes it run twice per event and needs two removals,
        /// because the add accessor does no de-duplication.
        /// </summary>
        public event System.EventHandler BeforeDownloadFile {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.onBeforeDownloadFileEvent = ((System.EventHandler)(System.Delegate.Combine(this.onBeforeDownloadFileEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.onBeforeDownloadFileEvent = ((System.EventHandler)(System.Delegate.Remove(this.onBeforeDownloadFileEvent, value)));
            }
        }
        
        /// <summary>
        /// The handler learns that the event happened but receives no file path or status through
        /// EventArgs; any such data has to come from the control's own members.
        /// </summary>
        public event System.EventHandler DownloadFileComplete {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.onDownloadFileCompleteEvent = ((System.EventHandler)(System.Delegate.Combine(this.onDownloadFileCompleteEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.onDownloadFileCompleteEvent = ((System.EventHandler)(System.Delegate.Remove(this.onDownloadFileCompleteEvent, value)));
            }
        }
        
        /// <summary>
        /// A null handler passed to add or remove changes nothing, since Delegate.Combine and
        /// Delegate.Remove return the other operand unchanged when the value is null.
        /// </summary>
        public event System.EventHandler UploadComplete {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.onUploadCompleteEvent = ((System.EventHandler)(System.Delegate.Combine(this.onUploadCompleteEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.onUploadCompleteEvent = ((System.EventHandler)(System.Delegate.Remove(this.onUploadCompleteEvent, value)));
            }
        }
        
        /// <summary>
        /// With no subscribers, an event costs only the null test in its RaiseOn method. The
        /// COM-level connection stays in place either way, because the sink is advised regardless
        /// of subscribers.
        /// </summary>
        public event System.EventHandler IESecurityReminder {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.onIESecurityReminderEvent = ((System.EventHandler)(System.Delegate.Combine(this.onIESecurityReminderEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.onIESecurityReminderEvent = ((System.EventHandler)(System.Delegate.Remove(this.onIESecurityReminderEvent, value)));
            }
        }
        
        /// <summary>
        /// The handler cannot tell which sheet became active from its arguments. The workbook has
        /// to be inspected through the control's Excel members afterwards.
        /// </summary>
        public event System.EventHandler SheetActivate {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.onSheetActivateEvent = ((System.EventHandler)(System.Delegate.Combine(this.onSheetActivateEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.onSheetActivateEvent = ((System.EventHandler)(System.Delegate.Remove(this.onSheetActivateEvent, value)));
            }
        }
        
        /// <summary>
        /// The synchronized add and remove serialize subscription with SheetActivate and every
        /// other event on this instance, because they all lock the same object.
        /// </summary>
        public event System.EventHandler SheetDeactivate {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.onSheetDeactivateEvent = ((System.EventHandler)(System.Delegate.Combine(this.onSheetDeactivateEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.onSheetDeactivateEvent = ((System.EventHandler)(System.Delegate.Remove(this.onSheetDeactivateEvent, value)));
            }
        }
        
        /// <summary>
        /// Because handlers run synchronously, heavy work in a SheetCalculate handler holds up the
        /// RaiseOn call until the handler returns.
        /// </summary>
        public event System.EventHandler SheetCalculate {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.onSheetCalculateEvent = ((System.EventHandler)(System.Delegate.Combine(this.onSheetCalculateEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.onSheetCalculateEvent = ((System.EventHandler)(System.Delegate.Remove(this.onSheetCalculateEvent, value)));
            }
        }
        
        /// <summary>
        /// A handler that calls ExcelSetCellValue re-enters the control from within this event.
        /// Whether that raises SheetChange again is up to the control, and nothing in the wrapper
        /// prevents recursion.
        /// </summary>
        public event System.EventHandler SheetChange {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.onSheetChangeEvent = ((System.EventHandler)(System.Delegate.Combine(this.onSheetChangeEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.onSheetChangeEvent = ((System.EventHandler)(System.Delegate.Remove(this.onSheetChangeEvent, value)));
            }
        }
        
        /// <summary>
        /// ExcelAddWorkSheet returns its own bool directly. This event is a separate notification
        /// path, and the wrapper does not link the two.
        /// </summary>
        public event System.EventHandler WorkbookNewSheet {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.onWorkbookNewSheetEvent = ((System.EventHandler)(System.Delegate.Combine(this.onWorkbookNewSheetEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.onWorkbookNewSheetEvent = ((System.EventHandler)(System.Delegate.Remove(this.onWorkbookNewSheetEvent, value)));
            }
        }
        
        /// <summary>
        /// A lambda handler can be removed only if the same delegate instance is kept, because
        /// Delegate.Remove matches by target and method, and two separately written lambdas never
        /// match.
        /// </summary>
        public event System.EventHandler PresentationNewSlide {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.onPresentationNewSlideEvent = ((System.EventHandler)(System.Delegate.Combine(this.onPresentationNewSlideEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.onPresentationNewSlideEvent = ((System.EventHandler)(System.Delegate.Remove(this.onPresentationNewSlideEvent, value)));
            }
        }
        
        /// <summary>
        /// Subscribers added after a show has started receive only later events, since nothing in
        /// the wrapper records or replays earlier notifications.
        /// </summary>
        public event System.EventHandler SlideShowBegin {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.onSlideShowBeginEvent = ((System.EventHandler)(System.Delegate.Combine(this.onSlideShowBeginEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.onSlideShowBeginEvent = ((System.EventHandler)(System.Delegate.Remove(this.onSlideShowBeginEvent, value)));
            }
        }
        
        /// <summary>
        /// SlideShowExit returns its bool without raising this event itself; only
        /// RaiseOnSlideShowEnd invokes these handlers.
        /// </summary>
        public event System.EventHandler SlideShowEnd {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.onSlideShowEndEvent = ((System.EventHandler)(System.Delegate.Combine(this.onSlideShowEndEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.onSlideShowEndEvent = ((System.EventHandler)(System.Delegate.Remove(this.onSlideShowEndEvent, value)));
            }
        }
        
        /// <summary>
        /// Exceptions thrown by a handler travel back out of RaiseOnSlideShowNextBuild to its
        /// caller. Unlike CreateSink and AttachInterfaces, the raise path catches nothing.
        /// </summary>
        public event System.EventHandler SlideShowNextBuild {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.onSlideShowNextBuildEvent = ((System.EventHandler)(System.Delegate.Combine(this.onSlideShowNextBuildEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.onSlideShowNextBuildEvent = ((System.EventHandler)(System.Delegate.Remove(this.onSlideShowNextBuildEvent, value)));
            }
        }
        
        /// <summary>
        /// The event carries no slide number; a handler that needs the position has to ask the
        /// control, for instance through SlideGetCurrentShowPosition.
        /// </summary>
        public event System.EventHandler SlideShowNextSlide {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.onSlideShowNextSlideEvent = ((System.EventHandler)(System.Delegate.Combine(this.onSlideShowNextSlideEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.onSlideShowNextSlideEvent = ((System.EventHandler)(System.Delegate.Remove(this.onSlideShowNextSlideEvent, value)));
            }
        }
        
        /// <summary>
        /// Subscription state belongs to each wrapper instance, so two AxEDOffice controls on one
        /// form keep separate delegate fields and separate sinks.
        /// </summary>
        public event System.EventHandler SlideSelectionChanged {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.onSlideSelectionChangedEvent = ((System.EventHandler)(System.Delegate.Combine(this.onSlideSelectionChangedEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.onSlideSelectionChangedEvent = ((System.EventHandler)(System.Delegate.Remove(this.onSlideSelectionChangedEvent, value)));
            }
        }
        
        /// <summary>
        /// Handlers left subscribed stay referenced from this field, together with their target
        /// objects, for as long as the wrapper itself is reachable.
        /// </summary>
        public event System.EventHandler ColorSchemeChanged {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.onColorSchemeChangedEvent = ((System.EventHandler)(System.Delegate.Combine(this.onColorSchemeChangedEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.onColorSchemeChangedEvent = ((System.EventHandler)(System.Delegate.Remove(this.onColorSchemeChangedEvent, value)));
            }
        }
        
        /// <summary>
        /// Last event in the set. Its accessors follow the same lock-and-combine pattern, and the
        /// delegate field holds the only reference the wrapper keeps to its handlers.
        /// </summary>
        public event System.EventHandler SlideShowNextClick {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.onSlideShowNextClickEvent = ((System.EventHandler)(System.Delegate.Combine(this.onSlideShowNextClickEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.onSlideShowNextClickEvent = ((System.EventHandler)(System.Delegate.Remove(this.onSlideShowNextClickEvent, value)));
            }
        }
        
        /// <summary>
        ///  在工作簿中插入水平分页符.
        /// </summary>
        public virtual bool ExcelInsertPageBreakInRow(int row) {
            // Every member repeats this guard. The exception names the member and the kind of
            // access, which identifies which call ran before the control was attached.
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ExcelInsertPageBreakInRow", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // row goes to the control unchecked. Zero, negative or past-the-end values are not
            // rejected here, and the control's bool is returned untouched.
            bool retVal = this.ocx.ExcelInsertPageBreakInRow(row);
            return retVal;
        }
        
        /// <summary>
        ///  在工作簿中插入垂直分页符.
        /// </summary>
        public virtual bool ExcelInsertPageBreakInColumn(int column) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ExcelInsertPageBreakInColumn", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Same pass-through as the row variant: column is not range-checked and the control's
            // bool comes back as is.
            bool retVal = this.ocx.ExcelInsertPageBreakInColumn(column);
            return retVal;
        }
        
        /// <summary>
        ///  记录从打开区域复制到剪切板.
        /// </summary>
        public virtual bool ExcelCopyToClipboard() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ExcelCopyToClipboard", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Takes no arguments, so which area is copied is decided entirely inside the control.
            bool retVal = this.ocx.ExcelCopyToClipboard();
            return retVal;
        }
        
        /// <summary>
        ///  粘贴指定的字符串值到Excel中.
        /// </summary>
        public virtual bool ExcelPasteStringToWorksheet(string bstText) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ExcelPasteStringToWorksheet", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // bstText is marshaled as a BSTR. A null string reaches the control as a null BSTR
            // rather than an empty one, and no length limit is applied here.
            bool retVal = this.ocx.ExcelPasteStringToWorksheet(bstText);
            return retVal;
        }
        
        /// <summary>
        ///  退出幻灯放映.
        /// </summary>
        public virtual bool SlideShowExit() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SlideShowExit", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Nothing here checks whether a show is running before asking the control to exit; the
            // control's bool is the only result surfaced.
            bool retVal = this.ocx.SlideShowExit();
            return retVal;
        }
        
        /// <summary>
        ///  跳到放映的第一页.
        /// </summary>
        public virtual bool SlideGotoFirst() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SlideGotoFirst", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // No show-state check in the wrapper. With no slide show running, the call still goes
            // to the control, and its bool is what comes back.
            bool retVal = this.ocx.SlideGotoFirst();
            return retVal;
        }
        
        /// <summary>
        ///  跳到上一页放映.
        /// </summary>
        public virtual bool SlideGotoPrevious() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SlideGotoPrevious", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Relative navigation with no bounds logic in the wrapper, so what happens at the
            // first slide is the control's choice.
            bool retVal = this.ocx.SlideGotoPrevious();
            return retVal;
        }
        
        /// <summary>
        ///  跳到下一页放映.
        /// </summary>
        public virtual bool SlideGotoNext() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SlideGotoNext", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The wrapper does not track the current slide, so SlideGetCurrentShowPosition must be
            // asked after the move to learn where the show ended up.
            bool retVal = this.ocx.SlideGotoNext();
            return retVal;
        }
        
        /// <summary>
        ///  跳到最后一页放映.
        /// </summary>
        public virtual bool SlideGotoLast() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SlideGotoLast", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Needs no index, so unlike SlideGotoPage there is no argument that could be out of
            // range on the wrapper side.
            bool retVal = this.ocx.SlideGotoLast();
            return retVal;
        }
        
        /// <summary>
        ///  跳到某一页放映.
        /// </summary>
        public virtual bool SlideGotoPage(int nPage) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SlideGotoPage", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // nPage is not compared with SlideGetCount here. Example: with five slides,
            // SlideGotoPage(6) is still forwarded, and only the control's bool shows whether the
            // show moved.
            bool retVal = this.ocx.SlideGotoPage(nPage);
            return retVal;
        }
        
        /// <summary>
        ///  取得放映的总页数.
        /// </summary>
        public virtual int SlideGetCount() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SlideGetCount", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Fetched fresh from the control on every call, since the wrapper keeps no cached
            // copy; re-read it rather than reusing an earlier value.
            int retVal = this.ocx.SlideGetCount();
            return retVal;
        }
        
        /// <summary>
        ///  取得放映过程中当前页的页面序号.
        /// </summary>
        public virtual int SlideGetCurrentShowPosition() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SlideGetCurrentShowPosition", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Whether positions count from 0 or from 1 is defined by the control; the wrapper
            // passes the int through without adjustment.
            int retVal = this.ocx.SlideGetCurrentShowPosition();
            return retVal;
        }
        
        /// <summary>
        ///  设置放映起始页码.
        /// </summary>
        public virtual bool SlideSetStartingSlide(int start) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SlideSetStartingSlide", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // start is not checked against the ending slide or the slide count. An inconsistent
            // pair, such as start 4 with end 2, is caught, if at all, by the control.
            bool retVal = this.ocx.SlideSetStartingSlide(start);
            return retVal;
        }
        
        /// <summary>
        ///  设置放映结束页码.
        /// </summary>
        public virtual bool SlideSetEndingSlide(int end) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SlideSetEndingSlide", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Set independently of the start. The wrapper keeps neither value and offers no
            // getter, so the range cannot be read back through this class.
            bool retVal = this.ocx.SlideSetEndingSlide(end);
            return retVal;
        }
        
        /// <summary>
        ///  以图片形式导出幻灯片.
        /// </summary>
        public virtual bool SlideExportSlideToImage(int index, string filePath, string filterName) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SlideExportSlideToImage", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Short overload. Missing.Value fills the two optional trailing COM parameters, width
            // and height, so the control applies its own defaults. The array length must match the
            // interface method's five parameters, or Invoke throws TargetParameterCountException.
            object[] paramsArray = new object[] {
                    index,
                    filePath,
                    filterName,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value};
            // typeof yields the interop interface type rather than the runtime COM class, so
            // GetMethod finds the declared interface member that the call is dispatched through.
            System.Type targetType = typeof(EDOfficeLib._DEDOffice);
            // GetMethod by name alone assumes _DEDOffice declares exactly one member with this
            // name. A second one would raise AmbiguousMatchException.
            System.Reflection.MethodInfo targetMethod = targetType.GetMethod("SlideExportSlideToImage");
            // Invoke wraps any exception thrown by the control in TargetInvocationException. The
            // direct-call overload lets the COM exception through unwrapped, so callers see
            // different exception types depending on the overload.
            bool retVal = ((bool)(targetMethod.Invoke(this.ocx, paramsArray)));
            return retVal;
        }
        
        /// <summary>
        ///  以图片形式导出幻灯片.
        /// </summary>
        public virtual bool SlideExportSlideToImage(int index, string filePath, string filterName, object width, object height) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SlideExportSlideToImage", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // width and height are objects, so interop builds a VARIANT from each. null becomes an
            // empty VARIANT, while Missing.Value marks the argument as omitted.
            bool retVal = this.ocx.SlideExportSlideToImage(index, filePath, filterName, width, height);
            return retVal;
        }
        
        /// <summary>
        ///  建立Word文档.
        /// </summary>
        public virtual bool NewWord() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("NewWord", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Both optional arguments, templatePath and newTemplate, are left to the control's
            // defaults by passing Missing.Value.
            object[] paramsArray = new object[] {
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value};
            System.Type targetType = typeof(EDOfficeLib._DEDOffice);
            // The MethodInfo is looked up afresh on every call; nothing is cached between calls.
            System.Reflection.MethodInfo targetMethod = targetType.GetMethod("NewWord");
            // Invoke returns the control's bool boxed, and the cast unboxes it. A failure inside
            // the control arrives as TargetInvocationException, whose InnerException holds the
            // original exception.
            bool retVal = ((bool)(targetMethod.Invoke(this.ocx, paramsArray)));
            return retVal;
        }
        
        /// <summary>
        ///  建立Word文档.
        /// </summary>
        public virtual bool NewWord(object templatePath, object newTemplate) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("NewWord", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Both arguments are objects, so passing Missing.Value for one of them reproduces the
            // short overload's behaviour for that argument while still supplying the other.
            bool retVal = this.ocx.NewWord(templatePath, newTemplate);
            return retVal;
        }
        
        /// <summary>
        ///  打开Word文档.
        /// </summary>
        public virtual bool OpenWord(string fileName) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("OpenWord", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Only fileName is supplied. The nine Missing.Value entries stand in for
            // confirmConversions through format, in the same order as the full overload.
            object[] paramsArray = new object[] {
                    fileName,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value};
            System.Type targetType = typeof(EDOfficeLib._DEDOffice);
            System.Reflection.MethodInfo targetMethod = targetType.GetMethod("OpenWord");
            // Ten array slots map one-to-one onto the interface's ten parameters. Reordering the
            // full overload's parameters would shift which argument each Missing.Value stands for.
            bool retVal = ((bool)(targetMethod.Invoke(this.ocx, paramsArray)));
            return retVal;
        }
        
        /// <summary>
        ///  打开Word文档.
        /// </summary>
        public virtual bool OpenWord(string fileName, object confirmConversions, object readOnly, object addToRecentFiles, object passwordDocument, object passwordTemplate, object revert, object writePasswordDocument, object writePasswordTemplate, object format) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("OpenWord", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Arguments are forwarded position for position. A caller who wants only readOnly can
            // pass Missing.Value in every other optional slot.
            bool retVal = this.ocx.OpenWord(fileName, confirmConversions, readOnly, addToRecentFiles, passwordDocument, passwordTemplate, revert, writePasswordDocument, writePasswordTemplate, format);
            return retVal;
        }
        
        /// <summary>
        ///  建立Excel工作簿.
        /// </summary>
        public virtual bool NewExcel() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("NewExcel", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // A one-element array, because the interface's NewExcel takes exactly one parameter,
            // template.
            object[] paramsArray = new object[] {
                    System.Reflection.Missing.Value};
            System.Type targetType = typeof(EDOfficeLib._DEDOffice);
            System.Reflection.MethodInfo targetMethod = targetType.GetMethod("NewExcel");
            bool retVal = ((bool)(targetMethod.Invoke(this.ocx, paramsArray)));
            return retVal;
        }
        
        /// <summary>
        ///  建立Excel工作簿.
        /// </summary>
        public virtual bool NewExcel(object template) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("NewExcel", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // template passes through untouched; there is no existence check if it holds a path.
            bool retVal = this.ocx.NewExcel(template);
            return retVal;
        }
        
        /// <summary>
        ///  打开Excel工作簿.
        /// </summary>
        public virtual bool OpenExcel(string fileName) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("OpenExcel", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Only fileName is supplied. Twelve Missing.Value entries cover updateLinks through
            // addToMru; the array must stay at thirteen elements.
            object[] paramsArray = new object[] {
                    fileName,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value};
            // Each short overload's array length is tied to its own interface method: thirteen
            // here against ten for OpenWord, so the arrays cannot be shared between them.
            System.Type targetType = typeof(EDOfficeLib._DEDOffice);
            System.Reflection.MethodInfo targetMethod = targetType.GetMethod("OpenExcel");
            bool retVal = ((bool)(targetMethod.Invoke(this.ocx, paramsArray)));
            return retVal;
        }
        
        /// <summary>
        ///  打开Excel工作簿.
        /// </summary>
        public virtual bool OpenExcel(string fileName, object updateLinks, object readOnly, object format, object password, object writeResPassword, object ignoreReadOnlyRecommended, object origin, object delimiter, object editable, object notify, object converter, object addToMru) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("OpenExcel", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Thirteen arguments are forwarded by position. Swapping two same-typed objects, such
            // as delimiter and editable, compiles without complaint, so named arguments are the
            // clearer way to call this overload.
            bool retVal = this.ocx.OpenExcel(fileName, updateLinks, readOnly, format, password, writeResPassword, ignoreReadOnlyRecommended, origin, delimiter, editable, notify, converter, addToMru);
            return retVal;
        }
        
        /// <summary>
        ///  建立PowerPoint幻灯文件.
        /// </summary>
        public virtual bool NewPowerPoint(int withWindow) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("NewPowerPoint", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // withWindow is an int rather than a bool. The wrapper forwards the number unchanged
            // and gives none of its values a meaning.
            bool retVal = this.ocx.NewPowerPoint(withWindow);
            return retVal;
        }
        
        /// <summary>
        ///  打开PowerPoint幻灯文件.
        /// </summary>
        public virtual bool OpenPowerPoint(string fileName, int readOnly, int untitled, int withWindow) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("OpenPowerPoint", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // readOnly, untitled and withWindow are int flags forwarded as given. Nothing here
            // converts a bool or checks that fileName exists.
            bool retVal = this.ocx.OpenPowerPoint(fileName, readOnly, untitled, withWindow);
            return retVal;
        }
        
        /// <summary>
        ///  建立visio文件.
        /// </summary>
        public virtual bool NewVisio(string templatePath) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("NewVisio", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // templatePath is a plain string, not an optional object, so there is no short
            // overload and a value must be supplied on every call.
            bool retVal = this.ocx.NewVisio(templatePath);
            return retVal;
        }
        
        /// <summary>
        ///  打开visio文件.
        /// </summary>
        public virtual bool OpenVisio(string fileName, short flags) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("OpenVisio", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // flags is a short, so values above 32767 cannot be passed without a cast, and the
            // wrapper forwards the bits without interpreting them.
            bool retVal = this.ocx.OpenVisio(fileName, flags);
            return retVal;
        }
        
        /// <summary>
        ///  建立一个新的工程项目.
        /// </summary>
        public virtual bool NewProject() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("NewProject", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Four Missing.Value entries match summaryInfo, template, fileNewDialog and
            // fileNewWorkpane, so every argument takes the control's default.
            object[] paramsArray = new object[] {
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value};
            System.Type targetType = typeof(EDOfficeLib._DEDOffice);
            // GetMethod matches by name only; the interface's NewProject must keep four parameters
            // for the array above to bind.
            System.Reflection.MethodInfo targetMethod = targetType.GetMethod("NewProject");
            bool retVal = ((bool)(targetMethod.Invoke(this.ocx, paramsArray)));
            return retVal;
        }
        
        /// <summary>
        ///  建立一个新的工程项目.
        /// </summary>
        public virtual bool NewProject(object summaryInfo, object template, object fileNewDialog, object fileNewWorkpane) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("NewProject", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The four objects are forwarded in order with no type checks. A wrong type is
            // rejected only by interop or by the control.
            bool retVal = this.ocx.NewProject(summaryInfo, template, fileNewDialog, fileNewWorkpane);
            return retVal;
        }
        
        /// <summary>
        ///  打开存在的项目文件.
        /// </summary>
        public virtual bool OpenProject() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("OpenProject", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Sixteen Missing.Value entries match the sixteen optional parameters of the full
            // OpenProject overload, from name through xMLName.
            object[] paramsArray = new object[] {
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value};
            System.Type targetType = typeof(EDOfficeLib._DEDOffice);
            System.Reflection.MethodInfo targetMethod = targetType.GetMethod("OpenProject");
            // With all sixteen slots omitted, no file name is supplied either, so what gets opened
            // is left entirely to the control.
            bool retVal = ((bool)(targetMethod.Invoke(this.ocx, paramsArray)));
            return retVal;
        }
        
        /// <summary>
        ///  打开存在的项目文件.
        /// </summary>
        public virtual bool OpenProject(object name, object readOnly, object merge, object taskInformation, object table, object sheet, object noAuto, object userID, object databasePassWord, object formatID, object map, object openPool, object password, object writeResPassword, object ignoreReadOnlyRecommended, object xMLName) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("OpenProject", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Sixteen positional objects. A swapped pair such as password and writeResPassword
            // compiles cleanly, so naming the arguments at the call site avoids silent mix-ups.
            bool retVal = this.ocx.OpenProject(name, readOnly, merge, taskInformation, table, sheet, noAuto, userID, databasePassWord, formatID, map, openPool, password, writeResPassword, ignoreReadOnlyRecommended, xMLName);
            return retVal;
        }
        
        /// <summary>
        ///  获取当前程序使用的打印机名称.
        /// </summary>
        public virtual string GetActivePrinter() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("GetActivePrinter", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Returns the control's string; null and empty are both passed back without
            // substitution.
            string retVal = this.ocx.GetActivePrinter();
            return retVal;
        }
        
        /// <summary>
        ///  设置当前程序使用的打印机.
        /// </summary>
        public virtual void SetActivePrinter(string printerName) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SetActivePrinter", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Void, so there is no bool to check. Beyond what the control throws, this wrapper
            // reports nothing about whether printerName was accepted.
            this.ocx.SetActivePrinter(printerName);
        }
        
        /// <summary>
        ///  设置Office内核程序的焦点.
        /// </summary>
        public virtual void SetAppFocus() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SetAppFocus", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Focus is moved by the control alone; this wrapper does not also call Focus on
            // itself.
            this.ocx.SetAppFocus();
        }
        
        /// <summary>
        ///  强制退出Office应用程序.
        /// </summary>
        public virtual void ExitOfficeApp() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ExitOfficeApp", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // ocx is not cleared afterwards, so later calls still pass the null test and go to the
            // control; how it responds after its application has exited is up to the control.
            this.ocx.ExitOfficeApp();
        }
        
        /// <summary>
        ///  获取Office内核程序的窗口句柄.
        /// </summary>
        public virtual int GetOfficeHwnd() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("GetOfficeHwnd", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The window handle arrives as an int; wrap it with new IntPtr(value) before passing
            // it to APIs that take a window handle.
            int retVal = this.ocx.GetOfficeHwnd();
            return retVal;
        }
        
        /// <summary>
        ///  获取Office的版本.支持Office ,WPS
        /// </summary>
        public virtual string GetOfficeVersion() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("GetOfficeVersion", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The version string's format is whatever the control produces; the wrapper does no
            // normalising, so callers have to parse it themselves.
            string retVal = this.ocx.GetOfficeVersion();
            return retVal;
        }
        
        /// <summary>
        ///  显示关于对话框.
        /// </summary>
        public virtual void AboutBox() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("AboutBox", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Because the constructor binds the About delegate to this virtual method on this
            // instance, an override in a subclass also changes what the designer's About command
            // runs.
            this.ocx.AboutBox();
        }
        
        /// <summary>
        ///  取得当前编辑文档书签集合中书签的个数.
        /// </summary>
        public virtual int WordGetBookmarkCount() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("WordGetBookmarkCount", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Read fresh each call. WordReadBookmarkInfo takes a pos that this wrapper never
            // checks against this count.
            int retVal = this.ocx.WordGetBookmarkCount();
            return retVal;
        }
        
        /// <summary>
        ///  读取文档中指定书签的书签名或者书签对应的内容.
        /// </summary>
        public virtual string WordReadBookmarkInfo(int pos, bool nameOrValue) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("WordReadBookmarkInfo", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // pos and nameOrValue pass through untouched. The wrapper neither validates pos
            // against WordGetBookmarkCount nor interprets the flag.
            string retVal = this.ocx.WordReadBookmarkInfo(pos, nameOrValue);
            return retVal;
        }
        
        /// <summary>
        ///  向文档中指定书签处写入文本内容.
        /// </summary>
        public virtual bool WordWriteBookmarkInfo(string name, string value) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("WordWriteBookmarkInfo", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Writes by bookmark name rather than by position, unlike the read method. An unknown
            // name is reported only through the control's bool or an exception.
            bool retVal = this.ocx.WordWriteBookmarkInfo(name, value);
            return retVal;
        }
        
        /// <summary>
        ///  在Word文档中插入word文档.
        /// </summary>
        public virtual bool WordInsertFile(string filePath) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("WordInsertFile", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Missing.Value stands for inDocPos, so the insert position is whatever the control
            // uses by default.
            object[] paramsArray = new object[] {
                    filePath,
                    System.Reflection.Missing.Value};
            System.Type targetType = typeof(EDOfficeLib._DEDOffice);
            System.Reflection.MethodInfo targetMethod = targetType.GetMethod("WordInsertFile");
            // As in every reflection-based overload here, an exception from the control arrives
            // wrapped; catch TargetInvocationException and read InnerException to reach the
            // original error.
            bool retVal = ((bool)(targetMethod.Invoke(this.ocx, paramsArray)));
            return retVal;
        }
        
        /// <summary>
        ///  在Word文档中插入word文档.
        /// </summary>
        public virtual bool WordInsertFile(string filePath, object inDocPos) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("WordInsertFile", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // inDocPos is an object, so a caller can pass a position value or Missing.Value. The
            // two overloads differ only in who supplies that value.
            bool retVal = this.ocx.WordInsertFile(filePath, inDocPos);
            return retVal;
        }
        
        /// <summary>
        ///  在Word文档中插入文本.
        /// </summary>
        public virtual bool WordInsertText(string text) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("WordInsertText", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Missing.Value stands for inDocPos, as in WordInsertFile.
            object[] paramsArray = new object[] {
                    text,
                    System.Reflection.Missing.Value};
            System.Type targetType = typeof(EDOfficeLib._DEDOffice);
            System.Reflection.MethodInfo targetMethod = targetType.GetMethod("WordInsertText");
            // text is forwarded even when empty; there is no early return for empty input.
            bool retVal = ((bool)(targetMethod.Invoke(this.ocx, paramsArray)));
            return retVal;
        }
        
        /// <summary>
        ///  在Word文档中插入文本.
        /// </summary>
        public virtual bool WordInsertText(string text, object inDocPos) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("WordInsertText", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // text passes as given. Line breaks and other control characters are not translated by
            // this wrapper.
            bool retVal = this.ocx.WordInsertText(text, inDocPos);
            return retVal;
        }
        
        /// <summary>
        ///  在Word文档中插入图片.
        /// </summary>
        public virtual bool WordInsertPicture(string filePath, bool inlineObject) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("WordInsertPicture", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // filePath and inlineObject are passed through; Missing.Value fills inDocPos.
            object[] paramsArray = new object[] {
                    filePath,
                    inlineObject,
                    System.Reflection.Missing.Value};
            System.Type targetType = typeof(EDOfficeLib._DEDOffice);
            System.Reflection.MethodInfo targetMethod = targetType.GetMethod("WordInsertPicture");
            // The bool inlineObject is boxed into the array, and Invoke unboxes it for the
            // interface's bool parameter, so the value reaches the control unchanged.
            bool retVal = ((bool)(targetMethod.Invoke(this.ocx, paramsArray)));
            return retVal;
        }
        
        /// <summary>
        ///  在Word文档中插入图片.
        /// </summary>
        public virtual bool WordInsertPicture(string filePath, bool inlineObject, object inDocPos) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("WordInsertPicture", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // filePath is not checked for existence; a missing file is reported by the control,
            // not here.
            bool retVal = this.ocx.WordInsertPicture(filePath, inlineObject, inDocPos);
            return retVal;
        }
        
        /// <summary>
        ///  在Word文档的光标处插入分隔符,如分页符等.
        /// </summary>
        public virtual bool WordInsertBreak(EDOfficeLib.WdBreakType breakType) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("WordInsertBreak", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // breakType is an enum, but casting any int to it compiles, and such a value reaches
            // the control unchecked.
            bool retVal = this.ocx.WordInsertBreak(breakType);
            return retVal;
        }
        
        /// <summary>
        ///  将光标移动到所需的位置.
        /// </summary>
        public virtual bool WordGotoItem(EDOfficeLib.WdGoToItem what, EDOfficeLib.WdGoToDirection which) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("WordGotoItem", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Missing.Value fills count and name, the trailing parameters of the full overload.
            // The enums are boxed into the array as they are.
            object[] paramsArray = new object[] {
                    what,
                    which,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value};
            System.Type targetType = typeof(EDOfficeLib._DEDOffice);
            System.Reflection.MethodInfo targetMethod = targetType.GetMethod("WordGotoItem");
            bool retVal = ((bool)(targetMethod.Invoke(this.ocx, paramsArray)));
            return retVal;
        }
        
        /// <summary>
        ///  将光标移动到所需的位置.
        /// </summary>
        public virtual bool WordGotoItem(EDOfficeLib.WdGoToItem what, EDOfficeLib.WdGoToDirection which, object count, object name) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("WordGotoItem", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // count and name are objects forwarded together with the two enums; which combinations
            // make sense is decided by the control.
            bool retVal = this.ocx.WordGotoItem(what, which, count, name);
            return retVal;
        }
        
        /// <summary>
        ///  在打开的文档中查找替换文字.
        /// </summary>
        public virtual bool WordReplaceText(string text, string replaceText, bool matchWholeWord, bool matchCase) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("WordReplaceText", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Both match flags are forwarded as bools. An empty search text is not rejected here,
            // so how it is handled is up to the control.
            bool retVal = this.ocx.WordReplaceText(text, replaceText, matchWholeWord, matchCase);
            return retVal;
        }
        
        /// <summary>
        ///  进行文档合并或者比较.
        /// </summary>
        public virtual bool WordMergeAndCompare(string targetFilePath) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("WordMergeAndCompare", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // targetFilePath is passed untouched. The wrapper checks neither that it exists nor
            // that it differs from the open document.
            bool retVal = this.ocx.WordMergeAndCompare(targetFilePath);
            return retVal;
        }
        
        /// <summary>
        ///  禁止Word文档内容拖动方式复制文本.
        /// </summary>
        public virtual bool WordDisableDragAndDrop(bool disable) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("WordDisableDragAndDrop", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The flag goes straight through and is not recorded, so the current setting cannot be
            // read back from this class.
            bool retVal = this.ocx.WordDisableDragAndDrop(disable);
            return retVal;
        }
        
        /// <summary>
        ///  取得当前编辑文档修订集合中修订的个数.
        /// </summary>
        public virtual int WordGetRevisionCount() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("WordGetRevisionCount", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Read fresh each call; re-read it after accepting or rejecting revisions rather than
            // reusing an earlier value, as nothing is cached here.
            int retVal = this.ocx.WordGetRevisionCount();
            return retVal;
        }
        
        /// <summary>
        ///  读取当前文档中修订的信息.
        /// </summary>
        public virtual string WordReadRevisionInfo(int pos, EDOfficeLib.WdRevision revType) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("WordReadRevisionInfo", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // pos is not checked against WordGetRevisionCount, and revType, being an enum, can
            // carry any value of its underlying type.
            string retVal = this.ocx.WordReadRevisionInfo(pos, revType);
            return retVal;
        }
        
        /// <summary>
        ///  接受/拒绝当前编辑文档中修订的信息.
        /// </summary>
        public virtual bool WordAcceptRevision(int pos, bool accept) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("WordAcceptRevision", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // pos and accept are forwarded as given. If the control renumbers revisions after an
            // accept, a loop over positions must allow for that, as the wrapper does no
            // renumbering of its own.
            bool retVal = this.ocx.WordAcceptRevision(pos, accept);
            return retVal;
        }
        
        /// <summary>
        ///  将指定的区域复制到剪切板.
        /// </summary>
        public virtual bool WordCopyToClipboard() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("WordCopyToClipboard", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // No range argument here, so the copied area is chosen entirely by the control.
            bool retVal = this.ocx.WordCopyToClipboard();
            return retVal;
        }
        
        /// <summary>
        ///  将指定的区域以图片的形式复制到剪切板.
        /// </summary>
        public virtual bool WordCopyToClipboardAsPicture() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("WordCopyToClipboardAsPicture", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Same shape as WordCopyToClipboard; the two differ only in which interface method
            // they call.
            bool retVal = this.ocx.WordCopyToClipboardAsPicture();
            return retVal;
        }
        
        /// <summary>
        ///  将剪切板的内容粘贴到指定的位置及替换指定的区域的内容.
        /// </summary>
        public virtual bool WordPasteFromClipboard() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("WordPasteFromClipboard", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Missing.Value fills inDocPos.
            object[] paramsArray = new object[] {
                    System.Reflection.Missing.Value};
            System.Type targetType = typeof(EDOfficeLib._DEDOffice);
            System.Reflection.MethodInfo targetMethod = targetType.GetMethod("WordPasteFromClipboard");
            // With inDocPos omitted, where the paste lands is up to the control.
            bool retVal = ((bool)(targetMethod.Invoke(this.ocx, paramsArray)));
            return retVal;
        }
        
        /// <summary>
        ///  将剪切板的内容粘贴到指定的位置及替换指定的区域的内容.
        /// </summary>
        public virtual bool WordPasteFromClipboard(object inDocPos) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("WordPasteFromClipboard", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Passing Missing.Value as inDocPos gives the same call the short overload makes.
            bool retVal = this.ocx.WordPasteFromClipboard(inDocPos);
            return retVal;
        }
        
        /// <summary>
        ///  将剪切板的内容已指定的格式粘贴到指定的位置及替换指定的区域的内容.
        /// </summary>
        public virtual bool WordPasteSpecialFromClipboard(EDOfficeLib.WdPasteDataType lFormatType, bool vFloatOverText) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("WordPasteSpecialFromClipboard", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Missing.Value fills inDocPos after the format and float flag.
            object[] paramsArray = new object[] {
                    lFormatType,
                    vFloatOverText,
                    System.Reflection.Missing.Value};
            System.Type targetType = typeof(EDOfficeLib._DEDOffice);
            System.Reflection.MethodInfo targetMethod = targetType.GetMethod("WordPasteSpecialFromClipboard");
            // vFloatOverText is boxed as a bool and unboxed by Invoke for the interface's bool
            // parameter; lFormatType travels as its enum type.
            bool retVal = ((bool)(targetMethod.Invoke(this.ocx, paramsArray)));
            return retVal;
        }
        
        /// <summary>
        ///  将剪切板的内容已指定的格式粘贴到指定的位置及替换指定的区域的内容.
        /// </summary>
        public virtual bool WordPasteSpecialFromClipboard(EDOfficeLib.WdPasteDataType lFormatType, bool vFloatOverText, object inDocPos) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("WordPasteSpecialFromClipboard", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // All three values are forwarded in order; nothing here checks that the clipboard
            // currently holds anything.
            bool retVal = this.ocx.WordPasteSpecialFromClipboard(lFormatType, vFloatOverText, inDocPos);
            return retVal;
        }
        
        /// <summary>
        ///  取得当前光标所在的页码.
        /// </summary>
        public virtual int WordGetCurrentPageIndex() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("WordGetCurrentPageIndex", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The page numbering base is the control's; the wrapper returns the int without
            // adjusting it.
            int retVal = this.ocx.WordGetCurrentPageIndex();
            return retVal;
        }
        
        /// <summary>
        ///  取得文档的总页数.
        /// </summary>
        public virtual int WordGetPageCount() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("WordGetPageCount", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Not cached; re-read it after edits, since this wrapper stores no page count.
            int retVal = this.ocx.WordGetPageCount();
            return retVal;
        }
        
        /// <summary>
        ///  在指定的位置插入新的工作表.如果index=0,则插入工作表在最前面.如果index=-1则插入的工作表在最后.
        /// </summary>
        public virtual bool ExcelAddWorkSheet(int index) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ExcelAddWorkSheet", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // No branch here inspects index, so 0, -1 and any other value all go to the control as
            // given.
            bool retVal = this.ocx.ExcelAddWorkSheet(index);
            return retVal;
        }
        
        /// <summary>
        ///  删除指定位置的工作表.
        /// </summary>
        public virtual bool ExcelDeleteWorkSheet(int index) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ExcelDeleteWorkSheet", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // index is not checked against ExcelGetWorkSheetCount. After earlier deletions, a
            // stale index is not caught by the wrapper.
            bool retVal = this.ocx.ExcelDeleteWorkSheet(index);
            return retVal;
        }
        
        /// <summary>
        ///  激活指定位置的工作表.
        /// </summary>
        public virtual bool ExcelActivateWorkSheet(int index) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ExcelActivateWorkSheet", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // index is forwarded without any bounds test, and the control's bool is returned
            // unchanged.
            bool retVal = this.ocx.ExcelActivateWorkSheet(index);
            return retVal;
        }
        
        /// <summary>
        ///  获取工作表的个数.
        /// </summary>
        public virtual int ExcelGetWorkSheetCount() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ExcelGetWorkSheetCount", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Read on each call. The sheet methods do no index checking of their own, so callers
            // that need bounds must take them from this count.
            int retVal = this.ocx.ExcelGetWorkSheetCount();
            return retVal;
        }
        
        /// <summary>
        ///  设置指定坐标（列，行）的单元格的值 .
        /// </summary>
        public virtual bool ExcelSetCellValue(int column, int row, string value) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ExcelSetCellValue", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Arguments go column first, then row. Both are int, so swapping them compiles.
            // Example: ExcelSetCellValue(2, 5, "x") is forwarded as column 2, row 5.
            bool retVal = this.ocx.ExcelSetCellValue(column, row, value);
            return retVal;
        }
        
        /// <summary>
        ///  获取指定坐标（列，行）的单元格的值 .
        /// </summary>
        public virtual string ExcelGetCellValue(int column, int row) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ExcelGetCellValue", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Column then row, as in ExcelSetCellValue. The value always comes back as a string,
            // so numeric cells have to be parsed by the caller.
            string retVal = this.ocx.ExcelGetCellValue(column, row);
            return retVal;
        }
        
        /// <summary>
        ///  设置指定行的高度.
        /// </summary>
        public virtual bool ExcelSetRowHeight(int row, double height) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ExcelSetRowHeight", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // height is a double passed unchanged; zero or negative heights are not rejected here.
            bool retVal = this.ocx.ExcelSetRowHeight(row, height);
            return retVal;
        }
        
        /// <summary>
        ///  设置指定列的宽度.
        /// </summary>
        public virtual bool ExcelSetColumnWidth(int column, double width) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ExcelSetColumnWidth", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // width is a double; the wrapper does no unit conversion, so the number is read in
            // whatever unit the control uses.
            bool retVal = this.ocx.ExcelSetColumnWidth(column, width);
            return retVal;
        }
        
        /// <summary>
        ///  删除指定的行.
        /// </summary>
        public virtual bool ExcelDeleteRow(int row) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ExcelDeleteRow", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // row is forwarded as is. Callers deleting several rows must allow for any renumbering
            // the control applies, since the wrapper tracks none.
            bool retVal = this.ocx.ExcelDeleteRow(row);
            return retVal;
        }
        
        /// <summary>
        ///  删除指定的列.
        /// </summary>
        public virtual bool ExcelDeleteColumn(int column) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ExcelDeleteColumn", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Same forwarding as ExcelDeleteRow, with column in place of row.
            bool retVal = this.ocx.ExcelDeleteColumn(column);
            return retVal;
        }
        
        /// <summary>
        ///  插入指定的行.
        /// </summary>
        public virtual bool ExcelInsertRow(int row) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ExcelInsertRow", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Mirrors ExcelDeleteRow: row is forwarded unchecked and the returned bool is the
            // control's own.
            bool retVal = this.ocx.ExcelInsertRow(row);
            return retVal;
        }
        
        /// <summary>
        ///  插入指定的列.
        /// </summary>
        public virtual bool ExcelInsertColumn(int column) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ExcelInsertColumn", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Mirrors ExcelInsertRow for columns; no bounds test is made on column.
            bool retVal = this.ocx.ExcelInsertColumn(column);
            return retVal;
        }
        
        /// <summary>
        ///  用流方式从远程HTTP服务器打开并进入编辑状态.
        /// </summary>
        public virtual bool HttpOpenFileFromStream(string webUrl, string progId) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("HttpOpenFileFromStream", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Missing.Value fills webUsername and webPassword, so no credentials are sent from
            // this overload.
            object[] paramsArray = new object[] {
                    webUrl,
                    progId,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value};
            System.Type targetType = typeof(EDOfficeLib._DEDOffice);
            System.Reflection.MethodInfo targetMethod = targetType.GetMethod("HttpOpenFileFromStream");
            // webUrl and progId are not checked for null or format before the reflection call.
            bool retVal = ((bool)(targetMethod.Invoke(this.ocx, paramsArray)));
            return retVal;
        }
        
        /// <summary>
        ///  用流方式从远程HTTP服务器打开并进入编辑状态.
        /// </summary>
        public virtual bool HttpOpenFileFromStream(string webUrl, string progId, object webUsername, object webPassword) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("HttpOpenFileFromStream", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The credentials are objects, so a caller can pass strings or Missing.Value. They go
            // to the control as VARIANTs and are not kept by the wrapper.
            bool retVal = this.ocx.HttpOpenFileFromStream(webUrl, progId, webUsername, webPassword);
            return retVal;
        }
        
        /// <summary>
        ///  从远程HTTP服务器下载文件到本地临时目录,并返回文件的全路径.
        /// </summary>
        public virtual string HttpDownloadFileToTempDir(string webUrl) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("HttpDownloadFileToTempDir", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Missing.Value fills both credential arguments.
            object[] paramsArray = new object[] {
                    webUrl,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value};
            System.Type targetType = typeof(EDOfficeLib._DEDOffice);
            System.Reflection.MethodInfo targetMethod = targetType.GetMethod("HttpDownloadFileToTempDir");
            // The cast to string accepts null, so a null path from the control reaches the caller
            // as null rather than throwing.
            string retVal = ((string)(targetMethod.Invoke(this.ocx, paramsArray)));
            return retVal;
        }
        
        /// <summary>
        ///  从远程HTTP服务器下载文件到本地临时目录,并返回文件的全路径.
        /// </summary>
        public virtual string HttpDownloadFileToTempDir(string webUrl, object webUsername, object webPassword) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("HttpDownloadFileToTempDir", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The path string is returned unchanged. The wrapper neither checks that the file
            // exists nor deletes it later.
            string retVal = this.ocx.HttpDownloadFileToTempDir(webUrl, webUsername, webPassword);
            return retVal;
        }
        
        /// <summary>
        ///  连接到FTP服务器.
        /// </summary>
        public virtual bool FtpConnect(string webUrl) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("FtpConnect", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Missing.Value fills both credential arguments for the FTP connection.
            object[] paramsArray = new object[] {
                    webUrl,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value};
            System.Type targetType = typeof(EDOfficeLib._DEDOffice);
            System.Reflection.MethodInfo targetMethod = targetType.GetMethod("FtpConnect");
            // The wrapper records no connection state, so nothing here stops FtpDownloadFile or
            // FtpUploadFile from being called before this succeeds.
            bool retVal = ((bool)(targetMethod.Invoke(this.ocx, paramsArray)));
            return retVal;
        }
        
        /// <summary>
        ///  连接到FTP服务器.
        /// </summary>
        public virtual bool FtpConnect(string webUrl, object webUsername, object webPassword) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("FtpConnect", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // webUrl must be a string, while the credentials may be any object; all three are
            // forwarded in order.
            bool retVal = this.ocx.FtpConnect(webUrl, webUsername, webPassword);
            return retVal;
        }
        
        /// <summary>
        ///  下载FTP服务器上的文件到指定的位置.
        /// </summary>
        public virtual bool FtpDownloadFile(string remoteFile, string localFile) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("FtpDownloadFile", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The order is remote then local, the reverse of FtpUploadFile. Both are strings, so a
            // swap compiles.
            bool retVal = this.ocx.FtpDownloadFile(remoteFile, localFile);
            return retVal;
        }
        
        /// <summary>
        ///  上传本地文件到FTP服务器的上指定的位置.
        /// </summary>
        public virtual bool FtpUploadFile(string localFile, string remoteFile, bool overWrite) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("FtpUploadFile", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The order is local then remote, opposite to FtpDownloadFile. overWrite is passed as
            // a bool with no existence check here.
            bool retVal = this.ocx.FtpUploadFile(localFile, remoteFile, overWrite);
            return retVal;
        }
        
        /// <summary>
        ///  断开与FTP服务器的连接.
        /// </summary>
        public virtual bool FtpDisConnect() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("FtpDisConnect", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Callable whether or not FtpConnect succeeded, since the wrapper does not track the
            // connection.
            bool retVal = this.ocx.FtpDisConnect();
            return retVal;
        }
        
        /// <summary>
        ///  取得控件运行过程中发生的错误代码.
        /// </summary>
        public virtual int GetErrorCode() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("GetErrorCode", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Returns the control's int as is. This wrapper never sets or clears an error code,
            // and its bool-returning members do not consult it.
            int retVal = this.ocx.GetErrorCode();
            return retVal;
        }
        
        /// <summary>
        ///  取得临时文件使用的路径.
        /// </summary>
        public virtual string GetTempFilePath() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("GetTempFilePath", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Missing.Value fills refFileName.
            object[] paramsArray = new object[] {
                    System.Reflection.Missing.Value};
            System.Type targetType = typeof(EDOfficeLib._DEDOffice);
            System.Reflection.MethodInfo targetMethod = targetType.GetMethod("GetTempFilePath");
            // The cast to string lets a null result pass through without an exception.
            string retVal = ((string)(targetMethod.Invoke(this.ocx, paramsArray)));
            return retVal;
        }
        
        /// <summary>
        ///  取得临时文件使用的路径.
        /// </summary>
        public virtual string GetTempFilePath(object refFileName) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("GetTempFilePath", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // refFileName is an object, so a caller can pass a name or Missing.Value; the returned
            // path is the control's.
            string retVal = this.ocx.GetTempFilePath(refFileName);
            return retVal;
        }
        
        /// <summary>
        ///  清除临时文件目录下的文件.
        /// </summary>
        public virtual bool ClearTempFiles() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ClearTempFiles", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The wrapper records no temporary files, so callers holding paths from
            // HttpDownloadFileToTempDir get no notice here if those files are affected.
            bool retVal = this.ocx.ClearTempFiles();
            return retVal;
        }
        
        /// <summary>
        ///  取得当前文档的文件名(仅文件名称，不包含路径.如果当前文档时新建的,则返回空).
        /// </summary>
        public virtual string GetDocumentName() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("GetDocumentName", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The string passes through unchanged. A check for a new, unsaved document should test
            // both null and empty, since a BSTR result can arrive as either.
            string retVal = this.ocx.GetDocumentName();
            return retVal;
        }
        
        /// <summary>
        ///  取得当前文档的文件的全路径名(如果当前文档是新建的，则返回空).
        /// </summary>
        public virtual string GetDocumentFullName() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("GetDocumentFullName", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Same pass-through as GetDocumentName, for the full-path form.
            string retVal = this.ocx.GetDocumentFullName();
            return retVal;
        }
        
        /// <summary>
        ///  禁止Word文档中Ctrl+S的快捷键功能.
        /// </summary>
        public virtual bool WordDisableSaveHotKey(bool disable) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("WordDisableSaveHotKey", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The flag is not stored here; a caller who needs the current setting has to remember
            // what it last passed.
            bool retVal = this.ocx.WordDisableSaveHotKey(disable);
            return retVal;
        }
        
        /// <summary>
        ///  禁止Word文档中的Ctrl+P的快捷键功能.
        /// </summary>
        public virtual bool WordDisablePrintHotKey(bool disable) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("WordDisablePrintHotKey", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Independent of WordDisableSaveHotKey: each switch is a separate call with its own
            // bool result.
            bool retVal = this.ocx.WordDisablePrintHotKey(disable);
            return retVal;
        }
        
        /// <summary>
        ///  禁止Word文档中的复制快捷键，如Ctrl+C及CTrl＋INSERT等.
        /// </summary>
        public virtual bool WordDisableCopyHotKey(bool disable) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("WordDisableCopyHotKey", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Same pattern as the other hotkey switches; false is forwarded exactly as true is.
            bool retVal = this.ocx.WordDisableCopyHotKey(disable);
            return retVal;
        }
        
        /// <summary>
        ///  对Word文档进行保护.
        /// </summary>
        public virtual bool ProtectDoc(int protectType) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ProtectDoc", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Missing.Value fills password.
            object[] paramsArray = new object[] {
                    protectType,
                    System.Reflection.Missing.Value};
            System.Type targetType = typeof(EDOfficeLib._DEDOffice);
            System.Reflection.MethodInfo targetMethod = targetType.GetMethod("ProtectDoc");
            // protectType is boxed as an int, and this overload supplies no password.
            bool retVal = ((bool)(targetMethod.Invoke(this.ocx, paramsArray)));
            return retVal;
        }
        
        /// <summary>
        ///  对Word文档进行保护.
        /// </summary>
        public virtual bool ProtectDoc(int protectType, object password) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ProtectDoc", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // password is an object, so it can be a string or Missing.Value. It is forwarded and
            // not retained by the wrapper.
            bool retVal = this.ocx.ProtectDoc(protectType, password);
            return retVal;
        }
        
        /// <summary>
        ///  对Word文档进行消除保护.
        /// </summary>
        public virtual bool UnProtectDoc() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("UnProtectDoc", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Missing.Value fills password. A document protected with a password may therefore
            // need the other overload.
            object[] paramsArray = new object[] {
                    System.Reflection.Missing.Value};
            System.Type targetType = typeof(EDOfficeLib._DEDOffice);
            System.Reflection.MethodInfo targetMethod = targetType.GetMethod("UnProtectDoc");
            // The bool is the control's report. A refusal shows up as false or as a wrapped
            // exception, not as a distinct exception type.
            bool retVal = ((bool)(targetMethod.Invoke(this.ocx, paramsArray)));
            return retVal;
        }
        
        /// <summary>
        ///  对Word文档进行消除保护.
        /// </summary>
        public virtual bool UnProtectDoc(object password) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("UnProtectDoc", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Pairs with ProtectDoc(int, object); the wrapper does not remember a password used
            // there.
            bool retVal = this.ocx.UnProtectDoc(password);
            return retVal;
        }
        
        /// <summary>
        ///  禁止编辑区域的右键菜单.
        /// </summary>
        public virtual bool DisableViewRightClickMenu(bool disable) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("DisableViewRightClickMenu", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Only the flag is forwarded; the wrapper's event wiring is not changed by it.
            bool retVal = this.ocx.DisableViewRightClickMenu(disable);
            return retVal;
        }
        
        /// <summary>
        ///  显示或者隐藏标尺.
        /// </summary>
        public virtual bool DisplayRuler(bool show) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("DisplayRuler", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The flag is forwarded and the control's bool returned; the wrapper keeps no display
            // state.
            bool retVal = this.ocx.DisplayRuler(show);
            return retVal;
        }
        
        /// <summary>
        ///  显示或者隐藏网格线.
        /// </summary>
        public virtual bool DisplayGridline(bool show) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("DisplayGridline", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Same pass-through as DisplayRuler, for gridlines.
            bool retVal = this.ocx.DisplayGridline(show);
            return retVal;
        }
        
        /// <summary>
        ///  切换PowerPoint的显示模式.
        /// </summary>
        public virtual bool SwitchViewType(int viewType) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SwitchViewType", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // viewType is a raw int with no enum offered here, so the valid numbers are those the
            // control defines.
            bool retVal = this.ocx.SwitchViewType(viewType);
            return retVal;
        }
        
        /// <summary>
        ///  设置Office显示比例.
        /// </summary>
        public virtual bool ViewZoomTo(int fitType) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ViewZoomTo", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Missing.Value fills zoomFactor, leaving only the fit type to decide the zoom.
            object[] paramsArray = new object[] {
                    fitType,
                    System.Reflection.Missing.Value};
            System.Type targetType = typeof(EDOfficeLib._DEDOffice);
            System.Reflection.MethodInfo targetMethod = targetType.GetMethod("ViewZoomTo");
            // fitType is boxed as an int. zoomFactor is omitted, so this overload cannot request a
            // specific factor.
            bool retVal = ((bool)(targetMethod.Invoke(this.ocx, paramsArray)));
            return retVal;
        }
        
        /// <summary>
        ///  设置Office显示比例.
        /// </summary>
        public virtual bool ViewZoomTo(int fitType, object zoomFactor) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ViewZoomTo", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // zoomFactor, as an object, accepts a number or Missing.Value; which fitType values
            // use it is up to the control.
            bool retVal = this.ocx.ViewZoomTo(fitType, zoomFactor);
            return retVal;
        }
        
        /// <summary>
        ///  获取当前ProgID名.
        /// </summary>
        public virtual string GetCurrentProgID() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("GetCurrentProgID", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // ProgIDs are case-insensitive in the registry and the wrapper does no normalising, so
            // compare this string case-insensitively when branching on it.
            string retVal = this.ocx.GetCurrentProgID();
            return retVal;
        }
        
        /// <summary>
        ///  放映幻灯片.	bLoopUntilStopped 是否循环放映.
        /// </summary>
        public virtual bool SlideShowPlay(bool bLoopUntilStopped) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SlideShowPlay", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // bLoopUntilStopped is forwarded. Stopping a looping show is a separate SlideShowExit
            // call, which this method does not make.
            bool retVal = this.ocx.SlideShowPlay(bLoopUntilStopped);
            return retVal;
        }
        
        /// <summary>
        ///  禁止打印/另存为菜单.
        /// </summary>
        public virtual bool DisableFileCommand(EDOfficeLib.WdUIType uIType, bool disable) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("DisableFileCommand", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // uIType and disable both pass through unchecked, and the control's bool is returned.
            bool retVal = this.ocx.DisableFileCommand(uIType, disable);
            return retVal;
        }
        
        /// <summary>
        ///  用户自定义Office2003工具栏按钮状态.
        /// </summary>
        public virtual bool UpdateOffice2003ToolbarButton(int officeID, bool visible, bool enabled) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("UpdateOffice2003ToolbarButton", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // officeID is a raw int chosen by the caller; visible and enabled are forwarded as
            // separate flags.
            bool retVal = this.ocx.UpdateOffice2003ToolbarButton(officeID, visible, enabled);
            return retVal;
        }
        
        /// <summary>
        ///  禁用Office2003工具条.
        /// </summary>
        public virtual bool InvisibleOffice2003Toolbar(string toolbarName) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("InvisibleOffice2003Toolbar", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // toolbarName is matched by the control; a name it does not recognise is not detected
            // here.
            bool retVal = this.ocx.InvisibleOffice2003Toolbar(toolbarName);
            return retVal;
        }
        
        /// <summary>
        /// Forwards to the control as it stands, with no checks on width or height.
        /// </summary>
        public virtual bool SetComponentSize(int width, int height) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SetComponentSize", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // These values are not linked to the host control's own Size property; changing one
            // does not update the other in this wrapper.
            bool retVal = this.ocx.SetComponentSize(width, height);
            return retVal;
        }
        
        /// <summary>
        ///  显示Office 2007样式的标题栏.
        /// </summary>
        public virtual void ShowRibbonTitlebar(bool show) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ShowRibbonTitlebar", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Void, so there is no result to check, and the setting is not stored by the wrapper.
            this.ocx.ShowRibbonTitlebar(show);
        }
        
        /// <summary>
        ///  显示或隐藏2007菜单栏.
        /// </summary>
        public virtual void ShowMenubar(bool show) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ShowMenubar", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Void like ShowRibbonTitlebar; an exception from the control is the only failure
            // signal.
            this.ocx.ShowMenubar(show);
        }
        
        /// <summary>
        ///  禁制标准(标题栏)命令.
        /// </summary>
        public virtual void DisableStandardCommand(EDOfficeLib.CommandType cmdType, bool disable) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("DisableStandardCommand", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Calls for different cmdType values are independent, and each is forwarded exactly as
            // made.
            this.ocx.DisableStandardCommand(cmdType, disable);
        }
        
        /// <summary>
        ///  是否显示修订信息.
        /// </summary>
        public virtual bool WordShowRevisions(bool show) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("WordShowRevisions", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The flag is forwarded. WordGetRevisionCount and WordReadRevisionInfo are separate
            // calls that the wrapper does not adjust.
            bool retVal = this.ocx.WordShowRevisions(show);
            return retVal;
        }
        
        /// <summary>
        ///  全部接受或者拒绝修订信息.
        /// </summary>
        public virtual bool WordAcceptAllRevisions(bool receipt) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("WordAcceptAllRevisions", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // receipt is forwarded as given; unlike WordAcceptRevision, no position is involved.
            bool retVal = this.ocx.WordAcceptAllRevisions(receipt);
            return retVal;
        }
        
        /// <summary>
        ///  检查是否安装指定的Office组建,如:"Word.Application","Excel.Application"等等例如对于word:可返回false.
        /// </summary>
        public virtual bool IsOfficeInstalled(string progId) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("IsOfficeInstalled", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // progId is forwarded untouched and the answer is the control's bool; the wrapper does
            // no registry lookup of its own.
            bool retVal = this.ocx.IsOfficeInstalled(progId);
            return retVal;
        }
        
        /// <summary>
        ///  获得当前活动的文档--------------------------------------开发人员使用（C#）.
        /// </summary>
        public virtual object ActiveDocument() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ActiveDocument", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // A raw COM object comes back typed as object. The caller casts it to the matching
            // interop type and may call Marshal.ReleaseComObject when done, to release it
            // promptly.
            object retVal = this.ocx.ActiveDocument();
            return retVal;
        }
        
        /// <summary>
        ///  取的officeApplication句柄.
        /// </summary>
        public virtual object GetApplication() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("GetApplication", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The application object comes back untyped. Holding it keeps a reference to that
            // application alive until its runtime callable wrapper is released or collected.
            object retVal = this.ocx.GetApplication();
            return retVal;
        }
        
        /// <summary>
        ///  建立一个新的文档.
        /// </summary>
        public virtual bool CreateNew(string progId) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("CreateNew", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // progId is not mapped or validated here, so a misspelt ProgID fails inside the
            // control.
            bool retVal = this.ocx.CreateNew(progId);
            return retVal;
        }
        
        /// <summary>
        ///  打开一个存在的文档.
        /// </summary>
        public virtual bool Open(string fileName) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("Open", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Missing.Value fills progId, which leaves the control to choose the program for the
            // file.
            object[] paramsArray = new object[] {
                    fileName,
                    System.Reflection.Missing.Value};
            System.Type targetType = typeof(EDOfficeLib._DEDOffice);
            System.Reflection.MethodInfo targetMethod = targetType.GetMethod("Open");
            // Invoke returns the boxed bool; a failing open arrives as TargetInvocationException
            // rather than as the control's own exception type.
            bool retVal = ((bool)(targetMethod.Invoke(this.ocx, paramsArray)));
            return retVal;
        }
        
        /// <summary>
        ///  打开一个存在的文档.
        /// </summary>
        public virtual bool Open(string fileName, object progId) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("Open", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // progId as an object lets a caller name a specific program or pass Missing.Value for
            // the short overload's behaviour.
            bool retVal = this.ocx.Open(fileName, progId);
            return retVal;
        }
        
        /// <summary>
        ///  保存文档.
        /// </summary>
        public virtual bool Save() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("Save", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Saves to wherever the control considers the document's location; the wrapper has no
            // path of its own to add.
            bool retVal = this.ocx.Save();
            return retVal;
        }
        
        /// <summary>
        ///  将打开的文档另存为本地路径下的文件.
        /// </summary>
        public virtual bool SaveAs(string filePath) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SaveAs", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Missing.Value fills fileFormat.
            object[] paramsArray = new object[] {
                    filePath,
                    System.Reflection.Missing.Value};
            System.Type targetType = typeof(EDOfficeLib._DEDOffice);
            System.Reflection.MethodInfo targetMethod = targetType.GetMethod("SaveAs");
            // With fileFormat omitted, the saved format is the control's default choice.
            bool retVal = ((bool)(targetMethod.Invoke(this.ocx, paramsArray)));
            return retVal;
        }
        
        /// <summary>
        ///  将打开的文档另存为本地路径下的文件.
        /// </summary>
        public virtual bool SaveAs(string filePath, object fileFormat) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SaveAs", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // fileFormat accepts a format value or Missing.Value. filePath is not checked for an
            // existing file.
            bool retVal = this.ocx.SaveAs(filePath, fileFormat);
            return retVal;
        }
        
        /// <summary>
        ///  关闭当前编辑的文档.
        /// </summary>
        public virtual bool CloseDoc() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("CloseDoc", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Missing.Value fills saveChanges, so the control's default decides whether changes
            // are kept.
            object[] paramsArray = new object[] {
                    System.Reflection.Missing.Value};
            System.Type targetType = typeof(EDOfficeLib._DEDOffice);
            System.Reflection.MethodInfo targetMethod = targetType.GetMethod("CloseDoc");
            // The bool comes back unboxed. The wrapper stores no open or closed state, so IsOpened
            // is the way to confirm the result.
            bool retVal = ((bool)(targetMethod.Invoke(this.ocx, paramsArray)));
            return retVal;
        }
        
        /// <summary>
        ///  关闭当前编辑的文档.
        /// </summary>
        public virtual bool CloseDoc(object saveChanges) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("CloseDoc", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // saveChanges passes through unchanged; no prompt or save happens in the wrapper
            // itself.
            bool retVal = this.ocx.CloseDoc(saveChanges);
            return retVal;
        }
        
        /// <summary>
        ///  判断当前编辑的文档是否被修改过.
        /// </summary>
        public virtual bool IsDirty() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("IsDirty", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Queried live, since the wrapper tracks no edit state; the answer is only as current
            // as the call.
            bool retVal = this.ocx.IsDirty();
            return retVal;
        }
        
        /// <summary>
        ///  判断当前是否有文档处于编辑状态.
        /// </summary>
        public virtual bool IsOpened() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("IsOpened", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Queried live. Save and CloseDoc do not check whether anything is open, so callers
            // can test this first.
            bool retVal = this.ocx.IsOpened();
            return retVal;
        }
        
        /// <summary>
        ///  调用打开对话框.
        /// </summary>
        public virtual bool OpenFileDialog() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("OpenFileDialog", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Missing.Value fills filter.
            object[] paramsArray = new object[] {
                    System.Reflection.Missing.Value};
            System.Type targetType = typeof(EDOfficeLib._DEDOffice);
            System.Reflection.MethodInfo targetMethod = targetType.GetMethod("OpenFileDialog");
            // No filter is supplied, so the dialog uses the control's default file filter.
            bool retVal = ((bool)(targetMethod.Invoke(this.ocx, paramsArray)));
            return retVal;
        }
        
        /// <summary>
        ///  调用打开对话框.
        /// </summary>
        public virtual bool OpenFileDialog(object filter) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("OpenFileDialog", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // filter is forwarded as an object; its syntax is whatever the control expects, and
            // the wrapper does not parse it.
            bool retVal = this.ocx.OpenFileDialog(filter);
            return retVal;
        }
        
        /// <summary>
        ///  调用保存对话框.
        /// </summary>
        public virtual bool SaveFileDialog() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SaveFileDialog", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Missing.Value fills filter.
            object[] paramsArray = new object[] {
                    System.Reflection.Missing.Value};
            System.Type targetType = typeof(EDOfficeLib._DEDOffice);
            System.Reflection.MethodInfo targetMethod = targetType.GetMethod("SaveFileDialog");
            // Same omitted-filter call as OpenFileDialog, for the save dialog.
            bool retVal = ((bool)(targetMethod.Invoke(this.ocx, paramsArray)));
            return retVal;
        }
        
        /// <summary>
        ///  调用保存对话框.
        /// </summary>
        public virtual bool SaveFileDialog(object filter) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SaveFileDialog", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // filter is forwarded without parsing, as in OpenFileDialog(object).
            bool retVal = this.ocx.SaveFileDialog(filter);
            return retVal;
        }
        
        /// <summary>
        ///  调用打印对话框.
        /// </summary>
        public virtual bool PrintDialog() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("PrintDialog", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The control's bool is returned without being interpreted as printed or cancelled.
            bool retVal = this.ocx.PrintDialog();
            return retVal;
        }
        
        /// <summary>
        ///  打印文档.
        /// </summary>
        public virtual bool PrintOut(EDOfficeLib.WdPrintOutRange printRange) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("PrintOut", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // printRange is passed through. Missing.Value fills fromPage, toPage, pages and copies
            // in that order.
            object[] paramsArray = new object[] {
                    printRange,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value};
            System.Type targetType = typeof(EDOfficeLib._DEDOffice);
            System.Reflection.MethodInfo targetMethod = targetType.GetMethod("PrintOut");
            // fromPage, toPage, pages and copies are omitted, so this overload cannot name a page
            // span or a copy count.
            bool retVal = ((bool)(targetMethod.Invoke(this.ocx, paramsArray)));
            return retVal;
        }
        
        /// <summary>
        ///  打印文档.
        /// </summary>
        public virtual bool PrintOut(EDOfficeLib.WdPrintOutRange printRange, object fromPage, object toPage, object pages, object copies) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("PrintOut", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The page arguments are objects, and nothing checks that fromPage is no greater than
            // toPage. Example: fromPage 5 with toPage 2 is forwarded as given.
            bool retVal = this.ocx.PrintOut(printRange, fromPage, toPage, pages, copies);
            return retVal;
        }
        
        /// <summary>
        ///  打印预览.
        /// </summary>
        public virtual bool PrintPreview() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("PrintPreview", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The wrapper keeps no preview state, so calling it twice sends two requests to the
            // control.
            bool retVal = this.ocx.PrintPreview();
            return retVal;
        }
        
        /// <summary>
        ///  退出打印预览.
        /// </summary>
        public virtual bool PrintPreviewExit() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("PrintPreviewExit", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Callable whether or not a preview is showing, since the wrapper tracks none.
            bool retVal = this.ocx.PrintPreviewExit();
            return retVal;
        }
        
        /// <summary>
        ///  向Office发送用户定义的命令或者数据.
        /// </summary>
        public virtual bool SetValue(string name, string value) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SetValue", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // name and value are free-form strings; the wrapper attaches no meaning to either and
            // forwards them as given.
            bool retVal = this.ocx.SetValue(name, value);
            return retVal;
        }
        
        /// <summary>
        ///  初始化.
        /// </summary>
        public virtual bool HttpInit() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("HttpInit", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Returns the control's bool. The wrapper holds no HTTP form state of its own, so
            // nothing is reset on this side.
            bool retVal = this.ocx.HttpInit();
            return retVal;
        }
        
        /// <summary>
        ///  添加一条要递交到服务器的表单字符串信息.
        /// </summary>
        public virtual bool HttpAddPostString(string name, string value) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("HttpAddPostString", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Each call adds one pair through the control. The wrapper neither stores nor
            // de-duplicates pairs, so a repeated name is handled by the control.
            bool retVal = this.ocx.HttpAddPostString(name, value);
            return retVal;
        }
        
        /// <summary>
        ///  添加一个本地文件要递交到服务器的表单文件中.
        /// </summary>
        public virtual bool HttpAddPostFile(string localFilePath) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("HttpAddPostFile", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Missing.Value fills newFileName, so the form receives the file under the control's
            // default name.
            object[] paramsArray = new object[] {
                    localFilePath,
                    System.Reflection.Missing.Value};
            System.Type targetType = typeof(EDOfficeLib._DEDOffice);
            System.Reflection.MethodInfo targetMethod = targetType.GetMethod("HttpAddPostFile");
            // localFilePath is not checked here; the file is read, if at all, by the control.
            bool retVal = ((bool)(targetMethod.Invoke(this.ocx, paramsArray)));
            return retVal;
        }
        
        /// <summary>
        ///  添加一个本地文件要递交到服务器的表单文件中.
        /// </summary>
        public virtual bool HttpAddPostFile(string localFilePath, object newFileName) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("HttpAddPostFile", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // newFileName as an object lets a caller rename the uploaded file or pass
            // Missing.Value.
            bool retVal = this.ocx.HttpAddPostFile(localFilePath, newFileName);
            return retVal;
        }
        
        /// <summary>
        ///  添加当前编辑文档递交到服务器的表单文件中.
        /// </summary>
        public virtual bool HttpAddPostOpenedFile() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("HttpAddPostOpenedFile", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Missing.Value fills newFileName and fileFormat.
            object[] paramsArray = new object[] {
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value};
            System.Type targetType = typeof(EDOfficeLib._DEDOffice);
            System.Reflection.MethodInfo targetMethod = targetType.GetMethod("HttpAddPostOpenedFile");
            // With both slots omitted, the current document is added under the control's default
            // name and format.
            bool retVal = ((bool)(targetMethod.Invoke(this.ocx, paramsArray)));
            return retVal;
        }
        
        /// <summary>
        ///  添加当前编辑文档递交到服务器的表单文件中.
        /// </summary>
        public virtual bool HttpAddPostOpenedFile(object newFileName, object fileFormat) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("HttpAddPostOpenedFile", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Both values are forwarded in order. No open-document check is made here, so call
            // IsOpened first if that matters.
            bool retVal = this.ocx.HttpAddPostOpenedFile(newFileName, fileFormat);
            return retVal;
        }
        
        /// <summary>
        ///  执行POST操作.
        /// </summary>
        public virtual bool HttpPost(string webUrl) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("HttpPost", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Missing.Value fills both credential arguments for the POST.
            object[] paramsArray = new object[] {
                    webUrl,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value};
            System.Type targetType = typeof(EDOfficeLib._DEDOffice);
            System.Reflection.MethodInfo targetMethod = targetType.GetMethod("HttpPost");
            // Form fields added earlier live in the control; this wrapper does not clear them
            // after posting.
            bool retVal = ((bool)(targetMethod.Invoke(this.ocx, paramsArray)));
            return retVal;
        }
        
        /// <summary>
        ///  执行POST操作.
        /// </summary>
        public virtual bool HttpPost(string webUrl, object webUsername, object webPassword) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("HttpPost", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The credentials travel to the control as objects and are not cached here for later
            // posts.
            bool retVal = this.ocx.HttpPost(webUrl, webUsername, webPassword);
            return retVal;
        }
        
        /// <summary>
        /// Connects the event multicaster to the control's event interface so that COM events reach
        /// the Raise methods below. Any failure here is swallowed, which leaves the cookie null,
        /// and then no event on this wrapper ever fires.
        /// </summary>
        protected override void CreateSink() {
            // Both statements share one try block, so a failure in either leaves cookie as it was
            // before this call.
            try {
                // A new multicaster is built on each call, replacing any left from an earlier
                // sink.
                this.eventMulticaster = new AxEDOfficeEventMulticaster(this);
                // The cookie keeps the connection-point link alive. DetachSink needs it to
                // disconnect, so it must be stored in the field rather than a local.
                this.cookie = new AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(EDOfficeLib._DEDOfficeEvents));
            }
            catch (System.Exception ) {
            }
        }
        
        /// <summary>
        /// Off Windows, Mono's AxHost hosts no ActiveX control: its CreateHandle throws and GetOcx
        /// stays null. There the host's part is done here, once: the control is made by its ProgID,
        /// and the event multicaster is advised on the control's connection point, which is what
        /// CreateSink does through AxHost.ConnectionPointCookie. CreateSink itself is not run:
        /// Mono's cookie throws, and its finalizer throws again and ends the process. No window is
        /// made.
        /// </summary>
        protected override void CreateHandle() {
            // PlatformID.Win32NT is reported on Windows NT-family systems, so only non-Windows
            // runs fall through to the ProgID branch.
            if ((System.Environment.OSVersion.Platform == System.PlatformID.Win32NT)) {
                // The standard AxHost path; the wrapper adds nothing before or after it on
                // Windows.
                base.CreateHandle();
                // The early return keeps Windows runs out of the ProgID branch below.
                return;
            }
            // The null test makes the branch run once per wrapper. A later handle request keeps
            // the existing control and its advised sink, so events are not connected twice.
            if ((this.ocx == null)) {
                // No try surrounds this, so a failure to create the object or to cast it to
                // _DEDOffice propagates out of CreateHandle, unlike the swallowed failures in
                // AttachInterfaces.
                this.ocx = ((EDOfficeLib._DEDOffice)(Microsoft.VisualBasic.Interaction.CreateObject("EDOfficeLib.EDOffice", "")));
                // Created only after ocx is set; if the line above throws, neither field is
                // assigned.
                this.eventMulticaster = new AxEDOfficeEventMulticaster(this);
                // Type.GUID on the imported interface gives the IID declared for _DEDOfficeEvents,
                // which is the connection point looked up next.
                System.Guid iid = typeof(EDOfficeLib._DEDOfficeEvents).GUID;
                // The control is cast to IConnectionPointContainer for the lookup, and that cast
                // throws InvalidCastException if the control does not implement it.
                System.Runtime.InteropServices.ComTypes.IConnectionPoint point;
                ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(this.ocx)).FindConnectionPoint(ref iid, out point);
                int adviseCookie;
                // After Advise, the control delivers its outgoing events to the multicaster passed
                // here.
                point.Advise(this.eventMulticaster, out adviseCookie);
            }
        }
        
        /// <summary>
        /// Undoes CreateSink. If CreateSink failed, the cookie is null and Disconnect throws; the
        /// empty catch absorbs that, so detaching is harmless in either case.
        /// </summary>
        protected override void DetachSink() {
            try {
                // Disconnect runs on the stored cookie. The cookie field is not reset afterwards,
                // and eventMulticaster keeps its reference.
                this.cookie.Disconnect();
            }
            catch (System.Exception ) {
            }
        }
        
        /// <summary>
        /// Sets the ocx field that every property and method checks (off Windows, CreateHandle
        /// sets it instead). Until this runs, or if the cast to _DEDOffice fails (the exception is
        /// swallowed), ocx stays null and every member throws InvalidActiveXStateException.
        /// </summary>
        protected override void AttachInterfaces() {
            // A failure here leaves no trace: nothing is logged, so a missing interface shows up
            // only later, as InvalidActiveXStateException from the first member call.
            try {
                // GetOcx returns the control object AxHost holds, and the cast asks it for
                // _DEDOffice; a control without that interface makes the cast throw.
                this.ocx = ((EDOfficeLib._DEDOffice)(this.GetOcx()));
            }
            catch (System.Exception ) {
            }
        }
        
        /// <summary>
        /// Called by the event multicaster. The null test skips events that have no subscribers,
        /// and handlers run on whatever thread delivers the COM event.
        /// </summary>
        internal void RaiseOnNotifyCtrlReady(object sender, System.EventArgs e) {
            // Reads the field twice without a lock. A handler removed between the test and the
            // call could leave a null delegate to invoke.
            if ((this.onNotifyCtrlReadyEvent != null)) {
                this.onNotifyCtrlReadyEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Invokes the NewDocument handlers in subscription order with the sender and args it was
        /// given, and returns after the last one does.
        /// </summary>
        internal void RaiseOnNewDocument(object sender, System.EventArgs e) {
            if ((this.onNewDocumentEvent != null)) {
                this.onNewDocumentEvent(sender, e);
            }
        }
        
        /// <summary>
        /// sender and e are passed through unchanged, so handlers see exactly what the caller of
        /// this method supplied.
        /// </summary>
        internal void RaiseOnBeforeDocumentOpened(object sender, System.EventArgs e) {
            if ((this.onBeforeDocumentOpenedEvent != null)) {
                this.onBeforeDocumentOpenedEvent(sender, e);
            }
        }
        
        /// <summary>
        /// With no handler attached the call returns at once; the event is not queued for handlers
        /// added later.
        /// </summary>
        internal void RaiseOnDocumentOpened(object sender, System.EventArgs e) {
            if ((this.onDocumentOpenedEvent != null)) {
                this.onDocumentOpenedEvent(sender, e);
            }
        }
        
        /// <summary>
        /// A handler exception escapes from here to the caller, and handlers later in the list are
        /// skipped for that event.
        /// </summary>
        internal void RaiseOnBeforeDocumentClosed(object sender, System.EventArgs e) {
            if ((this.onBeforeDocumentClosedEvent != null)) {
                this.onBeforeDocumentClosedEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs handlers on the calling thread; nothing here switches to the UI thread through
        /// Invoke or BeginInvoke.
        /// </summary>
        internal void RaiseOnBeforeDocumentSaved(object sender, System.EventArgs e) {
            if ((this.onBeforeDocumentSavedEvent != null)) {
                this.onBeforeDocumentSavedEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Internal, so only code inside this assembly can raise the event; outside code can only
        /// subscribe.
        /// </summary>
        internal void RaiseOnWindowBeforeRightClick(object sender, System.EventArgs e) {
            if ((this.onWindowBeforeRightClickEvent != null)) {
                this.onWindowBeforeRightClickEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Returns void. Any value a handler computes is discarded, since EventHandler returns
        /// nothing.
        /// </summary>
        internal void RaiseOnWindowBeforeDoubleClick(object sender, System.EventArgs e) {
            if ((this.onWindowBeforeDoubleClickEvent != null)) {
                this.onWindowBeforeDoubleClickEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Nothing here guards against recursion, so a handler that causes another selection change
        /// can re-enter this method.
        /// </summary>
        internal void RaiseOnWindowSelectionChange(object sender, System.EventArgs e) {
            if ((this.onWindowSelectionChangeEvent != null)) {
                this.onWindowSelectionChangeEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Whatever EventArgs instance the caller passes is handed on without inspection or
        /// copying.
        /// </summary>
        internal void RaiseOnDocumentBeforePrint(object sender, System.EventArgs e) {
            if ((this.onDocumentBeforePrintEvent != null)) {
                this.onDocumentBeforePrintEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Checks nothing but the delegate, so handlers run whether or not the hosting form is
        /// visible.
        /// </summary>
        internal void RaiseOnWindowActivate(object sender, System.EventArgs e) {
            if ((this.onWindowActivateEvent != null)) {
                this.onWindowActivateEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Does not test ocx, so it runs whether or not the control is attached; handlers that call
        /// members may still get InvalidActiveXStateException.
        /// </summary>
        internal void RaiseOnWindowDeactivate(object sender, System.EventArgs e) {
            if ((this.onWindowDeactivateEvent != null)) {
                this.onWindowDeactivateEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Synchronous: the method returns to its caller only after each BeforeDownloadFile handler
        /// has returned.
        /// </summary>
        internal void RaiseOnBeforeDownloadFile(object sender, System.EventArgs e) {
            if ((this.onBeforeDownloadFileEvent != null)) {
                this.onBeforeDownloadFileEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Paired with BeforeDownloadFile only by name; no state in this class links the two
        /// raises.
        /// </summary>
        internal void RaiseOnDownloadFileComplete(object sender, System.EventArgs e) {
            if ((this.onDownloadFileCompleteEvent != null)) {
                this.onDownloadFileCompleteEvent(sender, e);
            }
        }
        
        /// <summary>
        /// An empty invocation list is represented by null, which is why the test compares with
        /// null rather than checking a count.
        /// </summary>
        internal void RaiseOnUploadComplete(object sender, System.EventArgs e) {
            if ((this.onUploadCompleteEvent != null)) {
                this.onUploadCompleteEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Same shape as every RaiseOn method: a null test, then a direct delegate call.
        /// </summary>
        internal void RaiseOnIESecurityReminder(object sender, System.EventArgs e) {
            if ((this.onIESecurityReminderEvent != null)) {
                this.onIESecurityReminderEvent(sender, e);
            }
        }
        
        /// <summary>
        /// A handler that unsubscribes itself during this call still completes the current round,
        /// because the invocation list being run is immutable.
        /// </summary>
        internal void RaiseOnSheetActivate(object sender, System.EventArgs e) {
            if ((this.onSheetActivateEvent != null)) {
                this.onSheetActivateEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Handler code that calls wrapper members goes through the same ocx test as any other
        /// caller.
        /// </summary>
        internal void RaiseOnSheetDeactivate(object sender, System.EventArgs e) {
            if ((this.onSheetDeactivateEvent != null)) {
                this.onSheetDeactivateEvent(sender, e);
            }
        }
        
        /// <summary>
        /// No throttling or coalescing: each call runs the handlers once, however often the method
        /// is called.
        /// </summary>
        internal void RaiseOnSheetCalculate(object sender, System.EventArgs e) {
            if ((this.onSheetCalculateEvent != null)) {
                this.onSheetCalculateEvent(sender, e);
            }
        }
        
        /// <summary>
        /// The delegate is invoked directly rather than through a helper, so a stack trace from a
        /// handler shows this method as its caller.
        /// </summary>
        internal void RaiseOnSheetChange(object sender, System.EventArgs e) {
            if ((this.onSheetChangeEvent != null)) {
                this.onSheetChangeEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Raises only the WorkbookNewSheet handlers; no other event is raised alongside.
        /// </summary>
        internal void RaiseOnWorkbookNewSheet(object sender, System.EventArgs e) {
            if ((this.onWorkbookNewSheetEvent != null)) {
                this.onWorkbookNewSheetEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Handlers get the sender and args given; no slide information is attached by this method.
        /// </summary>
        internal void RaiseOnPresentationNewSlide(object sender, System.EventArgs e) {
            if ((this.onPresentationNewSlideEvent != null)) {
                this.onPresentationNewSlideEvent(sender, e);
            }
        }
        
        /// <summary>
        /// The handler list is read at call time, so handlers added after this point wait for the
        /// next SlideShowBegin.
        /// </summary>
        internal void RaiseOnSlideShowBegin(object sender, System.EventArgs e) {
            if ((this.onSlideShowBeginEvent != null)) {
                this.onSlideShowBeginEvent(sender, e);
            }
        }
        
        /// <summary>
        /// No state such as whether a show is running is updated here; the wrapper keeps none.
        /// </summary>
        internal void RaiseOnSlideShowEnd(object sender, System.EventArgs e) {
            if ((this.onSlideShowEndEvent != null)) {
                this.onSlideShowEndEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Each call runs the current handlers exactly once, in order of subscription.
        /// </summary>
        internal void RaiseOnSlideShowNextBuild(object sender, System.EventArgs e) {
            if ((this.onSlideShowNextBuildEvent != null)) {
                this.onSlideShowNextBuildEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Handlers may call SlideGetCurrentShowPosition from here; that call goes through the
        /// normal ocx check.
        /// </summary>
        internal void RaiseOnSlideShowNextSlide(object sender, System.EventArgs e) {
            if ((this.onSlideShowNextSlideEvent != null)) {
                this.onSlideShowNextSlideEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Like the others, it does not check that it runs on the thread that created the control.
        /// </summary>
        internal void RaiseOnSlideSelectionChanged(object sender, System.EventArgs e) {
            if ((this.onSlideSelectionChangedEvent != null)) {
                this.onSlideSelectionChangedEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Exceptions from handlers are neither caught nor logged here.
        /// </summary>
        internal void RaiseOnColorSchemeChanged(object sender, System.EventArgs e) {
            if ((this.onColorSchemeChangedEvent != null)) {
                this.onColorSchemeChangedEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Same shape as the other RaiseOn methods: it reads onSlideShowNextClickEvent, and that
        /// field is written only by the SlideShowNextClick accessors.
        /// </summary>
        internal void RaiseOnSlideShowNextClick(object sender, System.EventArgs e) {
            if ((this.onSlideShowNextClickEvent != null)) {
                this.onSlideShowNextClickEvent(sender, e);
            }
        }
    }
}
