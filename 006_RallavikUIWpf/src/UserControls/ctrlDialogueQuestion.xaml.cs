/*
 * Code-behind for a dialogue question editor with header and main-content text boxes. A caller
 * shows a Dialogue with Bind, reads the edits back with GetDialogueQuestion, and can lock both
 * boxes with ToogleForm.
 */
using OPUS.BusinessLogic.Entities;
using OPUS.Global;
using Rallavik.UI.Wpf.Base;
using System.Diagnostics.CodeAnalysis;
using System.Windows.Controls;

namespace Rallavik.UI.Wpf.UserControls
{
    public partial class ctrlDialogueQuestion : ctrlBase
    {
        public Dialogue dialogue;

        public ctrlDialogueQuestion()
        {
            InitializeComponent();
            Translate();
        }

        /// <summary>
        /// The Dialogue becomes the DataContext, so the XAML bindings resolve against it. It is
        /// also kept in the public field.
        /// </summary>
        public void Bind(Dialogue dia)
        {
            dialogue = dia;

            DataContext = dialogue;
        }

        /// <summary>
        /// The parameter hides the field. Text box values are written into the passed instance, and
        /// that same object is returned.
        /// </summary>
        public Dialogue GetDialogueQuestion(Dialogue dialogue)
        {
            dialogue.Header = txtHeader.Text;
            dialogue.MainContent = txtMainContent.Text;

            return dialogue;
        }

        private void Translate()
        {
            lblHeader.Content = Properties.Resources.frmDialogue_Content_lblHeader;
            lblMainContent.Content = Properties.Resources.frmDialogue_Content_lblMainContent;
        }

        /// <summary>
        /// true makes both boxes read-only and false makes them editable again.
        /// </summary>
        internal void ToogleForm(bool isReadOnly)
        {
            txtHeader.IsReadOnly = isReadOnly;
            txtMainContent.IsReadOnly = isReadOnly;
        }
    }
}
