/*
 * Checks that AxEDOffice works only once its Host form is shown: there CreateNew succeeds and the
 * ProgID reads back, while a bare, unsited instance throws InvalidActiveXStateException.
 */
using System.Windows.Forms;
using AxEDOfficeLib;
using Xunit;

/// <summary>AxEDOffice's host part off Windows: the control it gets once shown.</summary>
public class AxEDOfficeTests
{
    [Fact]
    public void OnAShownFormItGetsItsControl()
    {
        using (Host host = new Host())
        {
            Assert.True(host.Office.CreateNew("Excel.Application"));
            Assert.Equal("Excel.Application", host.Office.GetCurrentProgID());
        }
    }

    [Fact]
    public void AMemberCalledBeforeThatThrows()
    {
        AxEDOffice office = new AxEDOffice();
        Assert.Throws<AxHost.InvalidActiveXStateException>(() => office.CreateNew("Word.Application"));
        // A property getter is checked as well as a method, since both need the created control.
        Assert.Throws<AxHost.InvalidActiveXStateException>(() => office.Toolbars);
    }
}
