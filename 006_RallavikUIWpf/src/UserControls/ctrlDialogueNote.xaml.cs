using System.Windows.Controls;

namespace Rallavik.UI.Wpf.UserControls
{
  /// <summary>
  /// Interaction logic for ctrlDialogueNote.xaml
  /// </summary>
  public partial class ctrlDialogueNote : Rallavik.UI.Wpf.Base.ctrlBase
  {
    public ctrlDialogueNote()
    {
      InitializeComponent();
      FillComboBoxes();
      // Must run after InitializeComponent, since the named labels and group box are only assigned
      // there.
      Translate();
    }

    /// <summary>
    /// Fills the combo boxes.
    /// </summary>
    private void FillComboBoxes()
    {
    }

    /// <summary>
    /// Retrieves the dialogue note.
    /// </summary>
    /// <param name="dialogue">The dialogue.</param>
    /// <returns></returns>
    internal OPUS.BusinessLogic.Entities.Dialogue GetDialogueNote(OPUS.BusinessLogic.Entities.Dialogue dialogue)
    {
      // Writes into the passed-in instance and returns that same object, not a copy; a null
      // dialogue throws here. Text is copied unchanged, without trimming or validation.
      dialogue.Header = txtHeader.Text;
      dialogue.MainContent = txtMainContent.Text;
      dialogue.SubContent = txtSubContent.Text;
      dialogue.HCPFirstName = txtHCPFirstName.Text;
      dialogue.HCPLastName = txtHCPLastName.Text;

      return dialogue;
    }

    /// <summary>
    /// Translates this instance.
    /// </summary>
    private void Translate()
    {
      lblHeader.Content = Rallavik.UI.Wpf.Properties.Resources.frmDialogue_Content_lblHeader;
      lblMainContent.Content = Rallavik.UI.Wpf.Properties.Resources.frmDialogue_Content_lblMainContent;
      lblHCPFirstnName.Content = Rallavik.UI.Wpf.Properties.Resources.frmDialogue_Content_lblFirstName;
      lblHCPLastName.Content = Rallavik.UI.Wpf.Properties.Resources.frmDialogue_Content_lblLastName;
      this.groupBox1.Header = Rallavik.UI.Wpf.Properties.Resources.frmDialogue_Content_lblRoleToPatient; 
      lblSubContent.Content = Rallavik.UI.Wpf.Properties.Resources.frmDialogue_Content_lblSubContent;
      
    }

    /// <summary>
    /// Toogles the form.
    /// </summary>
    /// <param name="isReadOnly">if set to <c>true</c> [is read only].</param>
    internal void ToogleForm(bool isReadOnly)
    {
      // Read-only boxes still allow selecting and copying, and GetDialogueNote still reads their
      // current text.
      txtHCPFirstName.IsReadOnly = isReadOnly;
      txtHCPLastName.IsReadOnly = isReadOnly;
      txtHeader.IsReadOnly = isReadOnly;
      txtMainContent.IsReadOnly = isReadOnly;
      txtSubContent.IsReadOnly = isReadOnly;
    }
  }
}
