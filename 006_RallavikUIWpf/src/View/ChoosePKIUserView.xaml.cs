namespace Rallavik.UI.Wpf.View
{
    /// <summary>
    /// The PKI user choice (written from ChoosePKIUserViewModel, which closes it through View).
    /// </summary>
    public partial class ChoosePKIUserView : Base.frmBase
    {
        public ChoosePKIUserView()
        {
            InitializeComponent();
        }
    }
}
