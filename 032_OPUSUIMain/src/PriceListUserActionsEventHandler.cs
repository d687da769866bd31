using System;
using System.Windows.Forms;

namespace OPUS.UI.Main
{
    /// <summary>
    /// Delegate declaration.
    /// </summary>
    public delegate void PriceListUserActionsEventHandler(object sender, PriceListAction e);
}
