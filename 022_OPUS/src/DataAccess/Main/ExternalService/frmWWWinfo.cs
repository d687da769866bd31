// For ExternalServiceImplemenatation.CreateBrowserWindow: a window that shows a page of an external service in a
// WinForms WebBrowser.
using System;
using System.Windows.Forms;

namespace OPUS.DataAccess.Main.ExternalService
{
    public class frmWWWinfo : Form
    {
        private readonly WebBrowser _browser = new WebBrowser();
        private bool _loaded;

        public frmWWWinfo(Uri url)
        {
            _browser.Dock = DockStyle.Fill;
            _browser.DocumentCompleted += (sender, e) => _loaded = true;
            Controls.Add(_browser);
            _browser.Url = url;
        }

        /// <summary>
        /// True once the page has finished loading.
        /// </summary>
        public bool IsLoaded()
        {
            return _loaded;
        }
    }
}
