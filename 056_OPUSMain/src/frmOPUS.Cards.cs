// The card openers of the main window. OpenCustomerFormByID
// (actorID, actorType, activateMode, setCustomerNo, businessID, employeeID) is what the menus (New card, the FK
// registration cards), OpusGlobal's OpenActor event (OpusGlobal.OpenPatientByID, OpusGlobal_OpenCustomerFormByID) and
// 032's search (its OpenActorFormByID delegate: New/Edit) call; OpenPatient is the Registration card menu's. They
// open 032's cards: a patient's PatientUIBase (frmPatient), every other actor's CustomerUI (frmCustomer), as MDI children.
// OpusGlobal_OpenCustomerRegCard (OpusGlobal.OpenCustomerRegCardWindow: 032's patient wizard read-only, 007's record line
// for the EEA personal data) shows a patient's card over its modal caller, which reads the patient again after it.
using System;
using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.UI.Main;

namespace OPUS.Main
{
    public sealed partial class frmOPUS
    {
        /// <summary>
        /// Opens the card of an actor: actorID 0 (or below) opens an empty card for a new one. A patient's card is 032's
        /// PatientUIBase (businessID/employeeID above 0 preselect the card's business and provider); any other type's is
        /// CustomerUI with the card type of the same name (the social insurance fund's own customers, which the FK
        /// registration-card menus make active as Customer65Plus/Clinic/FK65ActorID, open as its SocialInsurance card).
        /// activateMode makes the saved actor the active customer.
        /// </summary>
        private void OpenCustomerFormByID(int actorID, ActorType actorType, bool activateMode, bool setCustomerNo,
                                          int businessID = -1, int employeeID = -1)
        {
            this.Refresh();
            Cursor.Current = Cursors.WaitCursor;
            try
            {
                if (actorType == ActorType.Patient)
                {
                    DisplayPatientCard(new PatientUIBase(actorID, activateMode, setCustomerNo, businessID, employeeID));
                }
                else
                {
                    new CustomerUI(CustomerCardType(actorType), actorID, activateMode).Display(this);
                }
            }
            finally
            {
                Cursor.Current = Cursors.Default;
            }
        }

        private void OpusGlobal_OpenCustomerRegCard(object sender, int actorID, ActorType actorType, bool readOnly)
        {
            try
            {
                this.Refresh();
                if (actorType != ActorType.Patient)
                {
                    OpenCustomerFormByID(actorID, actorType, true, true);
                    return;
                }
                PatientUIBase card = new PatientUIBase(actorID, true, true);
                JoinEPrescriptionNorway(card.frm);
                if (readOnly)
                    card.SetReadOnlyMode();
                card.DisplayDialog(this);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Shows a patient card the main window opens as its MDI child, joined to its e-prescription handlers.
        /// </summary>
        private void DisplayPatientCard(PatientUIBase card)
        {
            JoinEPrescriptionNorway(card.frm);
            card.Display(this);
        }

        /// <summary>
        /// The customer card type of an actor type: the card type of the same name.
        /// </summary>
        internal static CustomerUI.efrmCustomerType CustomerCardType(ActorType actorType)
        {
            switch (actorType)
            {
                case ActorType.Customer65Plus:
                case ActorType.Clinic:
                case ActorType.FK65ActorID:
                    return CustomerUI.efrmCustomerType.SocialInsurance;
            }
            return (CustomerUI.efrmCustomerType)Enum.Parse(typeof(CustomerUI.efrmCustomerType), actorType.ToString());
        }

        /// <summary>
        /// The Registration card menu: opens the card of the active patient; with none active the patient search is
        /// shown first and the card of the patient chosen there is opened.
        /// </summary>
        private void OpenPatient()
        {
            if (_objGlobal.ActiveCustomer.ActorID <= 0)
            {
                CustomerSearchResult result = _objGlobal.ActivatePatient(this);
                if (result.DialogResult != DialogResult.OK || _objGlobal.ActiveCustomer.ActorID <= 0)
                    return;
            }
            OpenCustomerFormByID(_objGlobal.ActiveCustomer.ActorID, _objGlobal.ActiveCustomer.ActorType, true, true, -1, -1);
        }
    }
}
