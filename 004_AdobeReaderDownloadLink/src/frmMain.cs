using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Diagnostics;
using System.Windows.Forms;

namespace AdobeReaderDownloadLink {
    public partial class frmMain {

        private void frmMain_Load(System.Object sender, System.EventArgs e)
        {
            // The shell opens the link in the default browser. Mono's shell-execute finds xdg-open
            // but never runs it (it keeps the failed first try's "file not found"), so there the
            // link goes to xdg-open itself.
            const string link = "http://www.korea.adobe.com/products/acrobat/readstep2.html";
            try { Process.Start(link); }
            catch (System.ComponentModel.Win32Exception) { Process.Start("xdg-open", link); }
            // Closing during Load ends Application.Run before the window ever shows.
            Close();
        }

    }
}
