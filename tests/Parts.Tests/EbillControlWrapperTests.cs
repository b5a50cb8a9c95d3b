using System.Reflection;
using System.Windows.Forms;
using AxNorlaTia;
using Xunit;

public class EbillControlWrapperTests
{
    [Fact]
    public void WrapperCallsRunThroughTheControlToItsAnswers()
    {
        var ax = new AxSolvetroWebCtrl();
        // Mono's AxHost creates no ActiveX control (GetOcx throws, so AttachInterfaces leaves ocx null):
        // the COM-free stand-in of the control is attached where AttachInterfaces would put it.
        typeof(AxSolvetroWebCtrl).GetField("ocx", BindingFlags.NonPublic | BindingFlags.Instance)
            .SetValue(ax, new NorlaTia.SolvetroWebCtrl());

        ax.EBSetServer("localhost", "8080");
        ax.V3EBInit("user", "secret", 1, 0);
        string issueId = ax.PubEbill("<ebill/>", "ISSUE");
        ax.ProcessEbill(issueId, "APPROVE");
        Assert.Equal("APPROVE", ax.GetEbillStatus(issueId, "", 0));
        Assert.Equal("<ebill/>", ax.GetEbillData_Server(issueId, "", 0, "user", "secret"));

        string buffer = "answer";
        Assert.Equal("0", ax.EBMemFree(ref buffer));
        Assert.Equal("", buffer);
    }

    [Fact]
    public void UnattachedWrapperRefusesNamingTheCalledMethod()
    {
        var e = Assert.Throws<AxHost.InvalidActiveXStateException>(() => new AxSolvetroWebCtrl().GetIssueId("1", "", 0));
        Assert.Contains("GetIssueId", e.ToString());
    }
}
