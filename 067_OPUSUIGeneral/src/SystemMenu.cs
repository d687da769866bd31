using System;
using System.Runtime.InteropServices;
using System.Windows.Forms;


namespace OPUS.UI.General
{
    /// <summary>
    /// Exception thrown when a window has no system menu, and that item is
    /// requested or manipulated
    /// </summary>
    public class NoSystemMenuException : Exception
    {
        public NoSystemMenuException() : base() { }
    }


    /// <summary>
    /// Wraps the system menu handle of one form. Every item method acts on that stored handle.
    /// </summary>
    public class SystemMenu
    {
        // Importerar GetSystemMenu for att kunna skaffa menyhandtaget
        [DllImport("USER32", EntryPoint = "GetSystemMenu", ExactSpelling = true, CharSet = CharSet.Unicode, SetLastError = true)]
        private static extern IntPtr GetSystemMenu(
            IntPtr hWindow, // handle to window
            int bReset); // revert changes flag


        // Importerar AppendMenu for att lagga till
        [DllImport("USER32", EntryPoint = "AppendMenuW", ExactSpelling = true, CharSet = CharSet.Unicode, SetLastError = true)]
        private static extern int AppendMenu(
            IntPtr hMenu, // handle to menu
            int flags, // menu item flags
            int id, // menu item identifier
            string item // menu item content
        );


        // Importerar InsertMenu for att lagga till 
        [DllImport("USER32", EntryPoint = "InsertMenuW", ExactSpelling = true, CharSet = CharSet.Unicode, SetLastError = true)]
        private static extern int InsertMenu(
            IntPtr hMenu, // Handle to menu to insert item into
            int pos, // Menu item to insert menu before
            int flags, // Menu item flags
            int id, // menu item id
            string item); // Menu item content


        // Importerar EnableMenuItem for att Inaktivera eller aktivera meny-item
        [DllImport("user32", EntryPoint = "EnableMenuItem", ExactSpelling = true, CharSet = CharSet.Unicode, SetLastError = true)]
        public static extern int EnableMenuItem(IntPtr hMenu // handle to menu
            , int id // menu item identifier
            , int bEnable); // Enable menu item if 1; otherwise 0


        // Importerar Checkmenyitem for checka och avchecka menu-item
        [DllImport("user32.dll", EntryPoint = "CheckMenuItem", ExactSpelling = true, CharSet = CharSet.Unicode, SetLastError = true)]
        private static extern int CheckMenuItem(IntPtr hMenu, int id, int flags);

      
        // Handtaget kommer fran GetSystemMenu
        private IntPtr _systemMenuHandle = IntPtr.Zero;

        /// <summary>
        /// Blocks creating an instance without a form, so the handle is always fetched through the
        /// public constructor.
        /// </summary>
        private SystemMenu()
        {
            throw new NotSupportedException();
        }

        // Constructor som beroende pa if det finns en systemmeny kastar
        // ett undantag, annars sa sparas menyhandtaget i  _systemMenuHandle
        public SystemMenu(Form form)
        {
            // Om det inte finns nagon system menu, kasta ett undantag.
            // Vilket returneras av GetSystemMenu
            if (form.ControlBox)
            {
                // Reading form.Handle creates the window handle if it does not exist yet. Passing
                // 0 asks for the window's own copy of the menu, which may be changed.
                IntPtr HandleMenu = GetSystemMenu(form.Handle, 0);
                // A zero handle means the window has no system menu. This is treated the same as
                // ControlBox being false.
                if (HandleMenu != IntPtr.Zero)
                    _systemMenuHandle = HandleMenu;
                else
                    throw new NoSystemMenuException();
            }
            else
                throw new NoSystemMenuException();
        }


        // Laggar till en separator pa angivna positionen i systemmenyn
        // Bool returnerari
        public bool InsertSeparator(int pos)
        {
            // A separator carries no command or text, so id 0 and an empty string are passed.
            return InsertMenu(pos, ItemFlags.mfSeparator | ItemFlags.mfByPosition, 0, "");
        }

        // Laggar till en ny meny-item pa angiven position i systemmenyn
        public bool InsertMenu(int pos, int id, string item)
        {
            // mfByPosition makes pos a zero-based position instead of a command id.
            return InsertMenu(pos, ItemFlags.mfByPosition, id, item);
        }



        // Laggar till en ny meny-item pa angiven position i systemet
        public bool InsertMenu(int pos, ItemFlags itemflags, int id, string item)
        {
            return InsertMenu(_systemMenuHandle, pos, (int)itemflags, id, item) != 0;
        }

        // Kallar pa EnableMenuitem med angivet värde
        public bool EnableMenuItem(int id, bool enable)
        {
            ItemFlags itemflags = enable ? ItemFlags.mfEnabled : ItemFlags.mfGrayed;
            // No position flag is added here, so id identifies the item by its command id, not by
            // its position.
            return EnableMenuItem(_systemMenuHandle, id, (int)itemflags) == 0;
        }

        // Chekcar en special menu-item som är angiven
        public bool CheckMenuItem(int id, bool check)
        {
            ItemFlags itemflags = check ? ItemFlags.mfChecked : ItemFlags.mfUnchecked;
            return CheckMenuItem(_systemMenuHandle, id, (int)itemflags) == 0;
        }

        // Lagg till en ny separator i slutet av systemmenyn
        public bool AppendSeparator()
        {
            return AppendMenu(0, "", ItemFlags.mfSeparator);
        }

        // Ny string-meny i slutet av systemmenyn
        public bool AppendMenu(int id, string item)
        {
            return AppendMenu(id, item, ItemFlags.mfString);
        }

        // Ny meny i so ingard i en systemmeny 
        public bool AppendMenu(int id, string item, ItemFlags itemflags)
        {
            return AppendMenu(_systemMenuHandle, (int)itemflags, id, item) != 0;
        }

        // Aterstall systemmenyn till original
        public static void ResetSystemMenu(Form form)
        {
            // A nonzero flag restores the default menu and destroys the changed copy. The call
            // then returns no handle, so the result is ignored. A SystemMenu made earlier for this
            // form still holds the old handle and has to be created again.
            GetSystemMenu(form.Handle, 1);
        }


        // Vardesatt for att se ifall id:t ar positivt 
        public static bool VerifyItemID(int id)
        {
            // Window menu commands start at 0xF000 (61440), so custom ids must lie in 1 to 61439
            // to stay clear of them.
            return (id > 0 && id < 0xf000);
        }



    }
}
