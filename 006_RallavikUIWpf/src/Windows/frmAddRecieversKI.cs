namespace Rallavik.UI.Wpf.Windows
{
    /// <summary>
    /// The receiver choice of ctrlMessageHeader's To and Copy buttons when the Swedish remittance is in use, a twin of
    /// frmAddRecievers: the Swedish messages (Remittance_KI, Remittance.ToKiInternalXml) go between the clinics of this
    /// database, so the receivers are its own staff only: frmAddRecievers on its internal staff list, the other lists shut.
    /// </summary>
    public class frmAddRecieversKI : frmAddRecievers
    {
        public frmAddRecieversKI() : base(false)
        {
            cboIntExt.SelectedIndex = 0;
            cboIntExt.IsEnabled = false;
        }
    }
}
