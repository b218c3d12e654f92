/*
 * Connects the control's outgoing events to ordinary .NET events. A handler added to an event of
 * _DEDOfficeEvents_Event goes to the provider named in ComEventInterface. The provider places it
 * in one field of a new _DEDOfficeEvents_SinkHelper, advises that sink on the control's connection
 * point and keeps the returned cookie so the sink can be removed later. When the control raises an
 * event it calls the matching method on every advised sink, and each sink forwards the call only
 * if it holds a handler for that event. Each event is parameterless and returns void, so it passes
 * no data either way.
 */
namespace EDOfficeLib
{
    using System;
    using System.Runtime.InteropServices;

    /// <summary>
    /// The control's outgoing event interface. The provider finds the connection point by this
    /// IID, and AxEDOffice advises its multicaster on the point for typeof(_DEDOfficeEvents).GUID,
    /// so both name the same interface.
    /// </summary>
    [Guid("321F8EAC-5B6C-40FD-8B04-289FEF4C28A5")]
    public interface _DEDOfficeEvents
    {
        /// <summary>
        /// Every method here takes no arguments and returns void, and each must have a matching
        /// method on the sink helper so the control's calls have somewhere to land.
        /// </summary>
        void NotifyCtrlReady();
        void NewDocument();
        /// <summary>
        /// A void method with no ref or out parameter cannot return anything to the control, so a
        /// handler of this or any other Before event cannot cancel the step through this call.
        /// </summary>
        void BeforeDocumentOpened();
        void DocumentOpened();
        void BeforeDocumentClosed();
        void BeforeDocumentSaved();
        void WindowBeforeRightClick();
        void WindowBeforeDoubleClick();
        void WindowSelectionChange();
        void DocumentBeforePrint();
        void WindowActivate();
        void WindowDeactivate();
        void BeforeDownloadFile();
        void DownloadFileComplete();
        void UploadComplete();
        /// <summary>
        /// Like the others it carries nothing, so a handler cannot see from the event what
        /// triggered it.
        /// </summary>
        void IESecurityReminder();
        void SheetActivate();
        void SheetDeactivate();
        void SheetCalculate();
        void SheetChange();
        void WorkbookNewSheet();
        void PresentationNewSlide();
        void SlideShowBegin();
        void SlideShowEnd();
        void SlideShowNextBuild();
        void SlideShowNextSlide();
        void SlideSelectionChanged();
        void ColorSchemeChanged();
        void SlideShowNextClick();
    }

    /// <summary>
    /// Each delegate has the same empty signature as its method on _DEDOfficeEvents, so a sink
    /// method can forward the call directly. A handler gets no arguments and has to read any state
    /// it needs from the control.
    /// </summary>
    public delegate void _DEDOfficeEvents_NotifyCtrlReadyEventHandler();
    public delegate void _DEDOfficeEvents_NewDocumentEventHandler();
    public delegate void _DEDOfficeEvents_BeforeDocumentOpenedEventHandler();
    public delegate void _DEDOfficeEvents_DocumentOpenedEventHandler();
    public delegate void _DEDOfficeEvents_BeforeDocumentClosedEventHandler();
    public delegate void _DEDOfficeEvents_BeforeDocumentSavedEventHandler();
    public delegate void _DEDOfficeEvents_WindowBeforeRightClickEventHandler();
    public delegate void _DEDOfficeEvents_WindowBeforeDoubleClickEventHandler();
    public delegate void _DEDOfficeEvents_WindowSelectionChangeEventHandler();
    public delegate void _DEDOfficeEvents_DocumentBeforePrintEventHandler();
    public delegate void _DEDOfficeEvents_WindowActivateEventHandler();
    public delegate void _DEDOfficeEvents_WindowDeactivateEventHandler();
    public delegate void _DEDOfficeEvents_BeforeDownloadFileEventHandler();
    public delegate void _DEDOfficeEvents_DownloadFileCompleteEventHandler();
    public delegate void _DEDOfficeEvents_UploadCompleteEventHandler();
    public delegate void _DEDOfficeEvents_IESecurityReminderEventHandler();
    public delegate void _DEDOfficeEvents_SheetActivateEventHandler();
    public delegate void _DEDOfficeEvents_SheetDeactivateEventHandler();
    public delegate void _DEDOfficeEvents_SheetCalculateEventHandler();
    public delegate void _DEDOfficeEvents_SheetChangeEventHandler();
    public delegate void _DEDOfficeEvents_WorkbookNewSheetEventHandler();
    public delegate void _DEDOfficeEvents_PresentationNewSlideEventHandler();
    public delegate void _DEDOfficeEvents_SlideShowBeginEventHandler();
    public delegate void _DEDOfficeEvents_SlideShowEndEventHandler();
    public delegate void _DEDOfficeEvents_SlideShowNextBuildEventHandler();
    public delegate void _DEDOfficeEvents_SlideShowNextSlideEventHandler();
    public delegate void _DEDOfficeEvents_SlideSelectionChangedEventHandler();
    public delegate void _DEDOfficeEvents_ColorSchemeChangedEventHandler();
    public delegate void _DEDOfficeEvents_SlideShowNextClickEventHandler();

    /// <summary>
    /// The .NET events of the control. The provider named here adds and removes their handlers
    /// on the control's connection point.
    /// </summary>
    [ComEventInterface(typeof(_DEDOfficeEvents), typeof(_DEDOfficeEvents_EventProvider))]
    public interface _DEDOfficeEvents_Event
    {
        /// <summary>
        /// The name and delegate type of each event pair it with one method of _DEDOfficeEvents;
        /// adding or removing a handler goes to the provider instead of a field in the implementing
        /// class.
        /// </summary>
        event _DEDOfficeEvents_NotifyCtrlReadyEventHandler NotifyCtrlReady;
        event _DEDOfficeEvents_NewDocumentEventHandler NewDocument;
        event _DEDOfficeEvents_BeforeDocumentOpenedEventHandler BeforeDocumentOpened;
        event _DEDOfficeEvents_DocumentOpenedEventHandler DocumentOpened;
        event _DEDOfficeEvents_BeforeDocumentClosedEventHandler BeforeDocumentClosed;
        event _DEDOfficeEvents_BeforeDocumentSavedEventHandler BeforeDocumentSaved;
        event _DEDOfficeEvents_WindowBeforeRightClickEventHandler WindowBeforeRightClick;
        event _DEDOfficeEvents_WindowBeforeDoubleClickEventHandler WindowBeforeDoubleClick;
        event _DEDOfficeEvents_WindowSelectionChangeEventHandler WindowSelectionChange;
        event _DEDOfficeEvents_DocumentBeforePrintEventHandler DocumentBeforePrint;
        event _DEDOfficeEvents_WindowActivateEventHandler WindowActivate;
        event _DEDOfficeEvents_WindowDeactivateEventHandler WindowDeactivate;
        event _DEDOfficeEvents_BeforeDownloadFileEventHandler BeforeDownloadFile;
        event _DEDOfficeEvents_DownloadFileCompleteEventHandler DownloadFileComplete;
        event _DEDOfficeEvents_UploadCompleteEventHandler UploadComplete;
        event _DEDOfficeEvents_IESecurityReminderEventHandler IESecurityReminder;
        event _DEDOfficeEvents_SheetActivateEventHandler SheetActivate;
        event _DEDOfficeEvents_SheetDeactivateEventHandler SheetDeactivate;
        event _DEDOfficeEvents_SheetCalculateEventHandler SheetCalculate;
        event _DEDOfficeEvents_SheetChangeEventHandler SheetChange;
        event _DEDOfficeEvents_WorkbookNewSheetEventHandler WorkbookNewSheet;
        event _DEDOfficeEvents_PresentationNewSlideEventHandler PresentationNewSlide;
        event _DEDOfficeEvents_SlideShowBeginEventHandler SlideShowBegin;
        event _DEDOfficeEvents_SlideShowEndEventHandler SlideShowEnd;
        event _DEDOfficeEvents_SlideShowNextBuildEventHandler SlideShowNextBuild;
        event _DEDOfficeEvents_SlideShowNextSlideEventHandler SlideShowNextSlide;
        event _DEDOfficeEvents_SlideSelectionChangedEventHandler SlideSelectionChanged;
        event _DEDOfficeEvents_ColorSchemeChangedEventHandler ColorSchemeChanged;
        event _DEDOfficeEvents_SlideShowNextClickEventHandler SlideShowNextClick;
    }

    /// <summary>
    /// One sink a handler: the provider advises it on the connection point and keeps its cookie.
    /// Only the delegate field of the event it was added for is set, so the other methods do
    /// nothing.
    /// </summary>
    public sealed class _DEDOfficeEvents_SinkHelper : _DEDOfficeEvents
    {
        /// <summary>
        /// The cookie the connection point returned when this sink was advised; removing the
        /// handler needs this number to unadvise this sink and not another.
        /// </summary>
        public int m_dwCookie;
        /// <summary>
        /// Each delegate field is public so the provider can set it and compare it directly. A new
        /// sink starts with every field null until the provider sets one of them.
        /// </summary>
        public _DEDOfficeEvents_NotifyCtrlReadyEventHandler m_NotifyCtrlReadyDelegate;
        public _DEDOfficeEvents_NewDocumentEventHandler m_NewDocumentDelegate;
        public _DEDOfficeEvents_BeforeDocumentOpenedEventHandler m_BeforeDocumentOpenedDelegate;
        public _DEDOfficeEvents_DocumentOpenedEventHandler m_DocumentOpenedDelegate;
        public _DEDOfficeEvents_BeforeDocumentClosedEventHandler m_BeforeDocumentClosedDelegate;
        public _DEDOfficeEvents_BeforeDocumentSavedEventHandler m_BeforeDocumentSavedDelegate;
        public _DEDOfficeEvents_WindowBeforeRightClickEventHandler m_WindowBeforeRightClickDelegate;
        public _DEDOfficeEvents_WindowBeforeDoubleClickEventHandler m_WindowBeforeDoubleClickDelegate;
        public _DEDOfficeEvents_WindowSelectionChangeEventHandler m_WindowSelectionChangeDelegate;
        public _DEDOfficeEvents_DocumentBeforePrintEventHandler m_DocumentBeforePrintDelegate;
        public _DEDOfficeEvents_WindowActivateEventHandler m_WindowActivateDelegate;
        public _DEDOfficeEvents_WindowDeactivateEventHandler m_WindowDeactivateDelegate;
        public _DEDOfficeEvents_BeforeDownloadFileEventHandler m_BeforeDownloadFileDelegate;
        public _DEDOfficeEvents_DownloadFileCompleteEventHandler m_DownloadFileCompleteDelegate;
        public _DEDOfficeEvents_UploadCompleteEventHandler m_UploadCompleteDelegate;
        public _DEDOfficeEvents_IESecurityReminderEventHandler m_IESecurityReminderDelegate;
        public _DEDOfficeEvents_SheetActivateEventHandler m_SheetActivateDelegate;
        public _DEDOfficeEvents_SheetDeactivateEventHandler m_SheetDeactivateDelegate;
        public _DEDOfficeEvents_SheetCalculateEventHandler m_SheetCalculateDelegate;
        public _DEDOfficeEvents_SheetChangeEventHandler m_SheetChangeDelegate;
        public _DEDOfficeEvents_WorkbookNewSheetEventHandler m_WorkbookNewSheetDelegate;
        public _DEDOfficeEvents_PresentationNewSlideEventHandler m_PresentationNewSlideDelegate;
        public _DEDOfficeEvents_SlideShowBeginEventHandler m_SlideShowBeginDelegate;
        public _DEDOfficeEvents_SlideShowEndEventHandler m_SlideShowEndDelegate;
        public _DEDOfficeEvents_SlideShowNextBuildEventHandler m_SlideShowNextBuildDelegate;
        public _DEDOfficeEvents_SlideShowNextSlideEventHandler m_SlideShowNextSlideDelegate;
        public _DEDOfficeEvents_SlideSelectionChangedEventHandler m_SlideSelectionChangedDelegate;
        public _DEDOfficeEvents_ColorSchemeChangedEventHandler m_ColorSchemeChangedDelegate;
        public _DEDOfficeEvents_SlideShowNextClickEventHandler m_SlideShowNextClickDelegate;

        /// <summary>
        /// When the control calls this method it reaches every advised sink. Only sinks whose own
        /// field is set invoke anything.
        /// </summary>
        public void NotifyCtrlReady()
        {
            // The null test is what makes a sink made for another event ignore this call.
            if (m_NotifyCtrlReadyDelegate != null)
            {
                // An exception thrown by the handler leaves this method and goes back to the
                // control as a failed call, and no later sink is reached through this sink.
                m_NotifyCtrlReadyDelegate();
            }
        }

        /// <summary>
        /// Example: adding two handlers to NewDocument creates two sinks, each with
        /// m_NewDocumentDelegate set. One NewDocument call from the control then runs both
        /// handlers, once each, in the order the control calls the sinks.
        /// </summary>
        public void NewDocument()
        {
            if (m_NewDocumentDelegate != null)
            {
                m_NewDocumentDelegate();
            }
        }

        public void BeforeDocumentOpened()
        {
            if (m_BeforeDocumentOpenedDelegate != null)
            {
                m_BeforeDocumentOpenedDelegate();
            }
        }

        public void DocumentOpened()
        {
            if (m_DocumentOpenedDelegate != null)
            {
                m_DocumentOpenedDelegate();
            }
        }

        /// <summary>
        /// Returns nothing to the control, so the close goes ahead whatever the handler does here.
        /// </summary>
        public void BeforeDocumentClosed()
        {
            if (m_BeforeDocumentClosedDelegate != null)
            {
                m_BeforeDocumentClosedDelegate();
            }
        }

        /// <summary>
        /// As with closing, a handler cannot stop the save by returning from this method.
        /// </summary>
        public void BeforeDocumentSaved()
        {
            if (m_BeforeDocumentSavedDelegate != null)
            {
                m_BeforeDocumentSavedDelegate();
            }
        }

        /// <summary>
        /// Runs before the control acts on the click, but the empty signature gives the handler no
        /// way to block it.
        /// </summary>
        public void WindowBeforeRightClick()
        {
            if (m_WindowBeforeRightClickDelegate != null)
            {
                m_WindowBeforeRightClickDelegate();
            }
        }

        public void WindowBeforeDoubleClick()
        {
            if (m_WindowBeforeDoubleClickDelegate != null)
            {
                m_WindowBeforeDoubleClickDelegate();
            }
        }

        public void WindowSelectionChange()
        {
            if (m_WindowSelectionChangeDelegate != null)
            {
                m_WindowSelectionChangeDelegate();
            }
        }

        /// <summary>
        /// Runs before printing, yet no flag can be set or returned here to cancel the print.
        /// </summary>
        public void DocumentBeforePrint()
        {
            if (m_DocumentBeforePrintDelegate != null)
            {
                m_DocumentBeforePrintDelegate();
            }
        }

        public void WindowActivate()
        {
            if (m_WindowActivateDelegate != null)
            {
                m_WindowActivateDelegate();
            }
        }

        public void WindowDeactivate()
        {
            if (m_WindowDeactivateDelegate != null)
            {
                m_WindowDeactivateDelegate();
            }
        }

        /// <summary>
        /// No file name or address reaches the handler; any details of the download must be read
        /// from the control.
        /// </summary>
        public void BeforeDownloadFile()
        {
            if (m_BeforeDownloadFileDelegate != null)
            {
                m_BeforeDownloadFileDelegate();
            }
        }

        public void DownloadFileComplete()
        {
            if (m_DownloadFileCompleteDelegate != null)
            {
                m_DownloadFileCompleteDelegate();
            }
        }

        public void UploadComplete()
        {
            if (m_UploadCompleteDelegate != null)
            {
                m_UploadCompleteDelegate();
            }
        }

        public void IESecurityReminder()
        {
            if (m_IESecurityReminderDelegate != null)
            {
                m_IESecurityReminderDelegate();
            }
        }

        public void SheetActivate()
        {
            if (m_SheetActivateDelegate != null)
            {
                m_SheetActivateDelegate();
            }
        }

        public void SheetDeactivate()
        {
            if (m_SheetDeactivateDelegate != null)
            {
                m_SheetDeactivateDelegate();
            }
        }

        public void SheetCalculate()
        {
            if (m_SheetCalculateDelegate != null)
            {
                m_SheetCalculateDelegate();
            }
        }

        /// <summary>
        /// A sink made for SheetChange has only this field set, so it ignores the sheet activate,
        /// deactivate and calculate calls that reach it.
        /// </summary>
        public void SheetChange()
        {
            if (m_SheetChangeDelegate != null)
            {
                m_SheetChangeDelegate();
            }
        }

        public void WorkbookNewSheet()
        {
            if (m_WorkbookNewSheetDelegate != null)
            {
                m_WorkbookNewSheetDelegate();
            }
        }

        public void PresentationNewSlide()
        {
            if (m_PresentationNewSlideDelegate != null)
            {
                m_PresentationNewSlideDelegate();
            }
        }

        /// <summary>
        /// The slide-show events from here on reach every sink too, even while a Word or Excel
        /// document is open; sinks whose field for the event is null ignore them.
        /// </summary>
        public void SlideShowBegin()
        {
            if (m_SlideShowBeginDelegate != null)
            {
                m_SlideShowBeginDelegate();
            }
        }

        public void SlideShowEnd()
        {
            if (m_SlideShowEndDelegate != null)
            {
                m_SlideShowEndDelegate();
            }
        }

        public void SlideShowNextBuild()
        {
            if (m_SlideShowNextBuildDelegate != null)
            {
                m_SlideShowNextBuildDelegate();
            }
        }

        public void SlideShowNextSlide()
        {
            if (m_SlideShowNextSlideDelegate != null)
            {
                m_SlideShowNextSlideDelegate();
            }
        }

        public void SlideSelectionChanged()
        {
            if (m_SlideSelectionChangedDelegate != null)
            {
                m_SlideSelectionChangedDelegate();
            }
        }

        public void ColorSchemeChanged()
        {
            if (m_ColorSchemeChangedDelegate != null)
            {
                m_ColorSchemeChangedDelegate();
            }
        }

        /// <summary>
        /// After a handler is removed and its sink unadvised by its cookie, the control no longer
        /// calls this sink, so the handler stops running even if the field still holds it.
        /// </summary>
        public void SlideShowNextClick()
        {
            if (m_SlideShowNextClickDelegate != null)
            {
                m_SlideShowNextClickDelegate();
            }
        }
    }
}
