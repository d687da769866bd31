/*
 * Code-behind for a dialogue update view with header and main-content text boxes.
 */
using OPUS.BusinessLogic.Entities;
using Rallavik.UI.Wpf.Base;
using System.Diagnostics.CodeAnalysis;

namespace Rallavik.UI.Wpf.UserControls
{
    public partial class ctrlDialogueUpdate : ctrlBase
    {
        public ctrlDialogueUpdate()
        {
            InitializeComponent();
        }

        /// <summary>
        /// The parameter is ignored, so both boxes are always made read-only.
        /// </summary>
        internal void ToogleForm(bool p)
        {
            txtHeader.IsReadOnly = true;
            txtMainContent.IsReadOnly = true;
        }
    }
}
