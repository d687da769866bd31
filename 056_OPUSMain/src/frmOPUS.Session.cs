// The OpusGlobal event handlers (ActiveUserChanged/Refreshed, ActiveOfficeChanged/Refreshed,
// ActiveBusinessRefreshed, the change of language) refresh what the main window shows of the active user, office and
// business: the footer's user and database fields, its office field and the title with the business's name (the
// footer and title setters of frmOPUS.WindowsAndMenus.cs). appActive is what WndProc keeps of WM_ACTIVATEAPP: whether the program
// is the active application.
namespace OPUS.Main
{
    public sealed partial class frmOPUS
    {
        private bool appActive;

        private void RefreshActiveUserData()
        {
            SetUserFooter();
            SetDbFooter();
        }

        private void RefreshActiveOfficeData()
        {
            SetOfficeFooter();
        }

        private void RefreshActiveBusinessData()
        {
            SetAppHeader();
        }
    }
}
