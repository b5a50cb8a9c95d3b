using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Diagnostics;
using System.Windows.Forms;

namespace AdobeReaderDownloadLink {
    public partial class frmMain {

        private void frmMain_Load(System.Object sender, System.EventArgs e)
        {
            // The shell opens the link in the default browser.
            Process.Start("http://www.korea.adobe.com/products/acrobat/readstep2.html");
            // Closing during Load ends Application.Run before the window ever shows.
            Close();
        }

    }
}
