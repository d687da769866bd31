namespace Rallavik.UI.Wpf.View
{
    /// <summary>
    /// A patient's e-prescriptions (the view of EprescriptionNorwayViewModel, which closes it through View).
    /// </summary>
    public partial class EprescriptionNorwayView : Base.frmBase
    {
        public EprescriptionNorwayView()
        {
            InitializeComponent();
        }
    }
}
