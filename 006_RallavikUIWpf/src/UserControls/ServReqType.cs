namespace Rallavik.UI.Wpf.UserControls
{
    /// <summary>
    /// Item shape for a service-type list (ctrlRemittance's cboServReqType); ctrlRemittanceResponse's combo boxes are
    /// filled with dictionaries instead.
    /// </summary>
    public class ServReqType
    {
        public string Value { get; set; }
        public string Text { get; set; }
    }
}
