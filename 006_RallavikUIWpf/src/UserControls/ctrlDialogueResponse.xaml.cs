/*
 * Code-behind for a dialogue response view with header, main-content and topic text boxes plus
 * translated labels. ToogleForm locks or unlocks the three boxes together.
 */
using OPUS.BusinessLogic.Entities;
using OPUS.Global;
using Rallavik.UI.Wpf.Base;
using System.Diagnostics.CodeAnalysis;

namespace Rallavik.UI.Wpf.UserControls
{
    public partial class ctrlDialogueResponse : ctrlBase
    {
        private Dialogue dialogue;

        public ctrlDialogueResponse()
        {
            InitializeComponent();
            Translate();
        }

        /// <summary>
        /// txtTema is toggled along with the header and content boxes.
        /// </summary>
        internal void ToogleForm(bool isReadOnly)
        {
            txtHeader.IsReadOnly = isReadOnly;
            txtMainContent.IsReadOnly = isReadOnly;
            txtTema.IsReadOnly = isReadOnly;
        }

        /// <summary>
        /// The argument is returned as it is, and none of the text box values are copied into it.
        /// </summary>
        internal Dialogue GetDialogueResponse(Dialogue dialogue)
        {
            return dialogue;
        }

        private void Translate()
        {
            lblHeader.Content = Properties.Resources.frmDialogue_Content_lblHeader;
            lblResponse.Content = Properties.Resources.frmDialogue_Content_lblMainContent;
            lblResponseNote.Content = Properties.Resources.ctrlDialogue_Content_lblResponseNoteContent;
        }
    }
}
