/*
 * Exposes the connection point's events through the _DEDOfficeEvents_Event interface and tears the
 * connection down in the finalizer. Each event's add and remove accessors pass the handler
 * unchanged to the class's add_ or remove_ method of the same name, and they keep no state of
 * their own. The finalizer works on the two fields m_ConnectionPoint and m_aEventSinkHelpers.
 * Under a lock on this instance, it unadvises every sink helper by its cookie, releases the
 * connection point and then sets both fields to null.
 */
namespace EDOfficeLib
{
    using System;
    using System.Runtime.InteropServices;
    using System.Threading;

    internal sealed partial class _DEDOfficeEvents_EventProvider
    {
        /// <summary>
        /// Explicit interface implementation, so callers reach this event only through a
        /// _DEDOfficeEvents_Event reference and not through the class type. Every event below
        /// follows the same pattern: add goes to add_Name and remove goes to remove_Name.
        /// </summary>
        event _DEDOfficeEvents_NotifyCtrlReadyEventHandler _DEDOfficeEvents_Event.NotifyCtrlReady
        {
            add { add_NotifyCtrlReady(value); }
            remove { remove_NotifyCtrlReady(value); }
        }

        /// <summary>
        /// Subscribing here and unsubscribing through a different event name touches different
        /// add_/remove_ pairs, so each handler must be removed through the event it was added to.
        /// </summary>
        event _DEDOfficeEvents_NewDocumentEventHandler _DEDOfficeEvents_Event.NewDocument
        {
            add { add_NewDocument(value); }
            remove { remove_NewDocument(value); }
        }

        event _DEDOfficeEvents_BeforeDocumentOpenedEventHandler _DEDOfficeEvents_Event.BeforeDocumentOpened
        {
            add { add_BeforeDocumentOpened(value); }
            remove { remove_BeforeDocumentOpened(value); }
        }

        event _DEDOfficeEvents_DocumentOpenedEventHandler _DEDOfficeEvents_Event.DocumentOpened
        {
            add { add_DocumentOpened(value); }
            remove { remove_DocumentOpened(value); }
        }

        event _DEDOfficeEvents_BeforeDocumentClosedEventHandler _DEDOfficeEvents_Event.BeforeDocumentClosed
        {
            add { add_BeforeDocumentClosed(value); }
            remove { remove_BeforeDocumentClosed(value); }
        }

        event _DEDOfficeEvents_BeforeDocumentSavedEventHandler _DEDOfficeEvents_Event.BeforeDocumentSaved
        {
            add { add_BeforeDocumentSaved(value); }
            remove { remove_BeforeDocumentSaved(value); }
        }

        event _DEDOfficeEvents_WindowBeforeRightClickEventHandler _DEDOfficeEvents_Event.WindowBeforeRightClick
        {
            add { add_WindowBeforeRightClick(value); }
            remove { remove_WindowBeforeRightClick(value); }
        }

        event _DEDOfficeEvents_WindowBeforeDoubleClickEventHandler _DEDOfficeEvents_Event.WindowBeforeDoubleClick
        {
            add { add_WindowBeforeDoubleClick(value); }
            remove { remove_WindowBeforeDoubleClick(value); }
        }

        event _DEDOfficeEvents_WindowSelectionChangeEventHandler _DEDOfficeEvents_Event.WindowSelectionChange
        {
            add { add_WindowSelectionChange(value); }
            remove { remove_WindowSelectionChange(value); }
        }

        event _DEDOfficeEvents_DocumentBeforePrintEventHandler _DEDOfficeEvents_Event.DocumentBeforePrint
        {
            add { add_DocumentBeforePrint(value); }
            remove { remove_DocumentBeforePrint(value); }
        }

        event _DEDOfficeEvents_WindowActivateEventHandler _DEDOfficeEvents_Event.WindowActivate
        {
            add { add_WindowActivate(value); }
            remove { remove_WindowActivate(value); }
        }

        event _DEDOfficeEvents_WindowDeactivateEventHandler _DEDOfficeEvents_Event.WindowDeactivate
        {
            add { add_WindowDeactivate(value); }
            remove { remove_WindowDeactivate(value); }
        }

        event _DEDOfficeEvents_BeforeDownloadFileEventHandler _DEDOfficeEvents_Event.BeforeDownloadFile
        {
            add { add_BeforeDownloadFile(value); }
            remove { remove_BeforeDownloadFile(value); }
        }

        event _DEDOfficeEvents_DownloadFileCompleteEventHandler _DEDOfficeEvents_Event.DownloadFileComplete
        {
            add { add_DownloadFileComplete(value); }
            remove { remove_DownloadFileComplete(value); }
        }

        event _DEDOfficeEvents_UploadCompleteEventHandler _DEDOfficeEvents_Event.UploadComplete
        {
            add { add_UploadComplete(value); }
            remove { remove_UploadComplete(value); }
        }

        /// <summary>
        /// Like its neighbours, this accessor pair adds no checks of its own: a null handler
        /// reaches add_IESecurityReminder as it was passed.
        /// </summary>
        event _DEDOfficeEvents_IESecurityReminderEventHandler _DEDOfficeEvents_Event.IESecurityReminder
        {
            add { add_IESecurityReminder(value); }
            remove { remove_IESecurityReminder(value); }
        }

        event _DEDOfficeEvents_SheetActivateEventHandler _DEDOfficeEvents_Event.SheetActivate
        {
            add { add_SheetActivate(value); }
            remove { remove_SheetActivate(value); }
        }

        event _DEDOfficeEvents_SheetDeactivateEventHandler _DEDOfficeEvents_Event.SheetDeactivate
        {
            add { add_SheetDeactivate(value); }
            remove { remove_SheetDeactivate(value); }
        }

        event _DEDOfficeEvents_SheetCalculateEventHandler _DEDOfficeEvents_Event.SheetCalculate
        {
            add { add_SheetCalculate(value); }
            remove { remove_SheetCalculate(value); }
        }

        event _DEDOfficeEvents_SheetChangeEventHandler _DEDOfficeEvents_Event.SheetChange
        {
            add { add_SheetChange(value); }
            remove { remove_SheetChange(value); }
        }

        event _DEDOfficeEvents_WorkbookNewSheetEventHandler _DEDOfficeEvents_Event.WorkbookNewSheet
        {
            add { add_WorkbookNewSheet(value); }
            remove { remove_WorkbookNewSheet(value); }
        }

        event _DEDOfficeEvents_PresentationNewSlideEventHandler _DEDOfficeEvents_Event.PresentationNewSlide
        {
            add { add_PresentationNewSlide(value); }
            remove { remove_PresentationNewSlide(value); }
        }

        event _DEDOfficeEvents_SlideShowBeginEventHandler _DEDOfficeEvents_Event.SlideShowBegin
        {
            add { add_SlideShowBegin(value); }
            remove { remove_SlideShowBegin(value); }
        }

        event _DEDOfficeEvents_SlideShowEndEventHandler _DEDOfficeEvents_Event.SlideShowEnd
        {
            add { add_SlideShowEnd(value); }
            remove { remove_SlideShowEnd(value); }
        }

        event _DEDOfficeEvents_SlideShowNextBuildEventHandler _DEDOfficeEvents_Event.SlideShowNextBuild
        {
            add { add_SlideShowNextBuild(value); }
            remove { remove_SlideShowNextBuild(value); }
        }

        event _DEDOfficeEvents_SlideShowNextSlideEventHandler _DEDOfficeEvents_Event.SlideShowNextSlide
        {
            add { add_SlideShowNextSlide(value); }
            remove { remove_SlideShowNextSlide(value); }
        }

        event _DEDOfficeEvents_SlideSelectionChangedEventHandler _DEDOfficeEvents_Event.SlideSelectionChanged
        {
            add { add_SlideSelectionChanged(value); }
            remove { remove_SlideSelectionChanged(value); }
        }

        event _DEDOfficeEvents_ColorSchemeChangedEventHandler _DEDOfficeEvents_Event.ColorSchemeChanged
        {
            add { add_ColorSchemeChanged(value); }
            remove { remove_ColorSchemeChanged(value); }
        }

        /// <summary>
        /// The class implements the interface, so each of its events needs an accessor pair in this
        /// class. An event added to the interface without a matching pair here stops the class from
        /// compiling.
        /// </summary>
        event _DEDOfficeEvents_SlideShowNextClickEventHandler _DEDOfficeEvents_Event.SlideShowNextClick
        {
            add { add_SlideShowNextClick(value); }
            remove { remove_SlideShowNextClick(value); }
        }

        /// <summary>
        /// The teardown that Dispose calls: every helper still advised is unadvised by its cookie
        /// and the point is released, so no handler fires afterwards. A finalizer must not throw, so
        /// a failure here is swallowed; the fields are cleared either way.
        /// </summary>
        ~_DEDOfficeEvents_EventProvider()
        {
            // The lock is taken before the try, so the Exit in finally runs only once the lock is
            // held. Locking on this keeps teardown from interleaving with any other code that
            // locks the same instance.
            Monitor.Enter(this);
            try
            {
                // The field is null when nothing was advised or when teardown has already run. In
                // that case nothing is unadvised, but the finally block still clears both fields.
                if (m_ConnectionPoint != null)
                {
                    foreach (_DEDOfficeEvents_SinkHelper sinkHelper in m_aEventSinkHelpers)
                    {
                        // Each helper's cookie identifies its own Advise, so Unadvise with that
                        // cookie detaches only that sink. If one call throws, the loop stops
                        // there: later helpers stay advised, the release below is skipped, and the
                        // catch block absorbs the exception.
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                    }
                    // ReleaseComObject lowers the reference count on the runtime callable wrapper.
                    // It runs only after every helper has been unadvised, because Unadvise needs
                    // the point still usable.
                    Marshal.ReleaseComObject(m_ConnectionPoint);
                }
            }
            catch (Exception)
            {
            }
            finally
            {
                // With the field cleared, a second run of this teardown finds null at the check
                // above and does nothing.
                m_ConnectionPoint = null;
                m_aEventSinkHelpers = null;
                // Exit sits in finally so the lock is released whether the teardown succeeded or
                // threw.
                Monitor.Exit(this);
            }
        }
    }
}
