// The Internal menu's License profile item (frmOPUS.MainMenu.Designer.cs creates it, frmOPUS.Constructor.cs puts it under
// menuInternal, frmOPUS.Translate.cs gives it its text): as the main window's other items do, it opens the window of its
// name, 032's licence profile window LicenseProfileUI (frmLicenseProfile) of the active customer, as an MDI child.
using System;
using System.Windows.Forms;

namespace OPUS.Main
{
    public sealed partial class frmOPUS
    {
        private void LicenseProfile_Click(object sender, EventArgs e)
        {
            Cursor.Current = Cursors.WaitCursor;
            try
            {
                new OPUS.UI.Internal.LicenseProfileUI().Display(this);
            }
            finally
            {
                Cursor.Current = Cursors.Default;
            }
        }
    }
}
