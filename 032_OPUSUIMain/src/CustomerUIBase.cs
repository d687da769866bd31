// The common base of the customer cards (PatientUIBase, CustomerUI). It is a main-actor screen (MainActorUI: the search, the SSN check, OKToSave) whose form is a
// frmCustomerBase (CustomerUI reads frmCustomerBase.txtFirmBaseNo); everything else its callers override stands in
// MainActorBaseUI.
namespace OPUS.UI.General
{
    public class CustomerUIBase : OPUS.UI.Main.MainActorUI
    {
        /// <summary>
        /// The card's form as the customer form base.
        /// </summary>
        internal OPUS.UI.Main.frmCustomerBase frmCustomerBase
        {
            get { return (OPUS.UI.Main.frmCustomerBase)frm; }
        }
    }
}
