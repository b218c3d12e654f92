/*
 * Drives _DEDOfficeEvents_EventProvider directly against an EDOffice that serves as its connection
 * point container, with two counting methods as handlers. The counts show what firing through
 * control calls does after adding, removing one of two, disposing the provider and removing the
 * last handler. A container whose FindConnectionPoint throws shows that adding a handler itself
 * fails when no point exists.
 */
using System;
using EDOfficeLib;
using OfficeStandIns;
using Xunit;

/// <summary>The event provider of EDOfficeLib, on the control's stand-in as its container.</summary>
public class EventProviderTests
{
    private readonly EDOffice control = new EDOffice();
    private readonly _DEDOfficeEvents_EventProvider provider;
    private readonly _DEDOfficeEvents_Event events;
    private int first, second;

    public EventProviderTests()
    {
        // The provider also implements the event interface, so handlers are added through events,
        // while provider stays reachable for Dispose.
        provider = new _DEDOfficeEvents_EventProvider(control);
        events = provider;
    }

    private void First()
    {
        first++;
    }

    private void Second()
    {
        second++;
    }

    [Fact]
    public void AHandlerFiresAndRemovingOneOfTwoLeavesTheOther()
    {
        events.NewDocument += First;
        events.NewDocument += Second;
        // Both handlers count the first NewDocument; after First is removed, only Second counts
        // the second one, giving 1 and 2.
        control.CreateNew("Word.Application");
        events.NewDocument -= First;
        control.CreateNew("Word.Application");
        Assert.Equal(1, first);
        Assert.Equal(2, second);
    }

    [Fact]
    public void EachEventReachesOnlyItsOwnHandlers()
    {
        events.DocumentOpened += First;
        events.BeforeDocumentSaved += Second;
        control.CreateNew("Word.Application");
        // SaveAs raises BeforeDocumentSaved but not DocumentOpened, so only second counts. The
        // temporary file is deleted right after.
        string path = System.IO.Path.GetTempFileName();
        control.SaveAs(path, Type.Missing);
        System.IO.File.Delete(path);
        Assert.Equal(0, first);
        Assert.Equal(1, second);
    }

    [Fact]
    public void DisposeRunsTheTeardownSoThatNoneFires()
    {
        events.NewDocument += First;
        events.WindowActivate += Second;
        // After Dispose, neither the NewDocument nor the WindowActivate handler is reached, so the
        // sum stays 0.
        provider.Dispose();
        control.CreateNew("Word.Application");
        control.SetAppFocus();
        Assert.Equal(0, first + second);
    }

    /// <summary>
    /// The last removal unadvises, then releases the point with Marshal.ReleaseComObject, which
    /// takes only a COM object: on the managed stand-in that step throws.
    /// </summary>
    [Fact]
    public void RemovingTheLastHandlerUnadvisesBeforeTheReleaseThrows()
    {
        events.NewDocument += First;
        // The removal throws ArgumentException, yet the handler is already unhooked, since the
        // next NewDocument does not reach First.
        Assert.Throws<ArgumentException>(() => events.NewDocument -= First);
        control.CreateNew("Word.Application");
        Assert.Equal(0, first);
    }

    [Fact]
    public void AddingWithoutAPointForTheEventInterfaceThrows()
    {
        _DEDOfficeEvents_Event noPoint = new _DEDOfficeEvents_EventProvider(new NoPoints());
        Assert.Throws<System.Runtime.InteropServices.COMException>(() => noPoint.NewDocument += First);
    }

    private class NoPoints : System.Runtime.InteropServices.ComTypes.IConnectionPointContainer
    {
        public void EnumConnectionPoints(out System.Runtime.InteropServices.ComTypes.IEnumConnectionPoints ppEnum)
        {
            throw new NotSupportedException();
        }

        public void FindConnectionPoint(ref Guid riid, out System.Runtime.InteropServices.ComTypes.IConnectionPoint ppCP)
        {
            // Thrown as a COMException with an HRESULT, so adding a handler through the provider
            // surfaces that exception.
            throw new System.Runtime.InteropServices.COMException("no point", unchecked((int)0x80040200));
        }
    }
}
