/*
 * Implements NorveRen.__ctl_Tenner with no generated COM class interface, keeping the Axctl_Tenner
 * passed at construction.
 */
using System.Windows.Forms;
using System.Runtime.InteropServices;

namespace AxNorveRen
{
    [ClassInterface(ClassInterfaceType.None)]
    public class Axctl_TennerEventMulticaster : NorveRen.__ctl_Tenner
    {
        private Axctl_Tenner parent;

        public Axctl_TennerEventMulticaster(Axctl_Tenner parent)
        {
            this.parent = parent;
        }
    }
}
