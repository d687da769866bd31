namespace Rallavik.UI.Wpf.View
{
    /// <summary>
    /// The PKI user choice (the view of ChoosePKIUserViewModel, which closes it through View).
    /// </summary>
    public partial class ChoosePKIUserView : Base.frmBase
    {
        public ChoosePKIUserView()
        {
            InitializeComponent();
        }
    }
}
