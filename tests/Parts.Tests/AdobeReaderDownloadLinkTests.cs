/*
 * Runs the built program under mono with BROWSER set to /bin/echo, and passes when it ends within
 * a minute having printed the Adobe Reader download page.
 */
using System.Diagnostics;
using System.Threading.Tasks;
using Xunit;

public class AdobeReaderDownloadLinkTests
{
    [Fact]
    public async Task StartedItHandsItsLinkToTheSystemOpenerAndEnds()
    {
        var psi = new ProcessStartInfo("mono", "\"" + typeof(AdobeReaderDownloadLink.frmMain).Assembly.Location + "\"")
        {
            UseShellExecute = false,
            RedirectStandardOutput = true,
        };
        // xdg-open hands a web link to $BROWSER; echo records it on the program's own output.
        psi.EnvironmentVariables["BROWSER"] = "/bin/echo";
        using (var program = Process.Start(psi))
        {
            // Reading starts before the wait so that a full output pipe cannot keep the child from
            // ending.
            var output = program.StandardOutput.ReadToEndAsync();
            Assert.True(program.WaitForExit(60000), "the program did not end");
            Assert.Contains("http://www.korea.adobe.com/products/acrobat/readstep2.html", await output);
        }
    }
}
