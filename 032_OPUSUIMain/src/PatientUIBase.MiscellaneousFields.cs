// frmPatient's own events (without a handler each change showed the card's error box): the card's own fields (the Miscellaneous group, the consent box) are filled from the patient's row when the card loads and a
// change goes back into the row, as PatientUIBase does for frmPatientBase's boxes. A column the build's Patient view
// lacks (the Swedish ones outside Sweden) leaves its field empty and takes nothing. The county's settings
// (CountySettings) check the certificate number against the county's pattern and tell what the county demands.
using System;
using System.Data;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using OPUS.BusinessLogic.Enums;
using OPUS.Data.Main;
using OPUS.Main;
using OPUS.UI.General;

namespace OPUS.UI.Main
{
    public partial class PatientUIBase
    {
        /// <summary>
        /// The card's fields that only UpdatePatientSe saves (SaveCountrySpecificData).
        /// </summary>
        private static readonly string[] SwedishPatientFields = { "SubscriptionID", "PatientClass", "CountryCode",
            "FreePrescriptionCardNo", "FreePrescriptionCardDate", "FreePrescriptionCardDateEnd", "CertificateNr",
            "PreliminaryAssessmentNr", "SpecialCondition", "CareModel", "STBPatientGroup_ID", "NotSendToSkaPa" };

        private DataTable _patientAsEntered;
        private CountySettings _countySettings;

        private void SetMiscellaneousFields(DataRow patient)
        {
            frmPatient.chkSubscription.Checked = Value(patient, "SubscriptionID") != DBNull.Value;
            SelectItem(frmPatient.cboPatientClass, Value(patient, "PatientClass"));
            SelectItem(frmPatient.cboCountryCode, Value(patient, "CountryCode"));
            frmPatient.txtFreeCard.Text = Value(patient, "FreePrescriptionCardNo").ToString();
            frmPatient.dtmFreeCard.Value = Value(patient, "FreePrescriptionCardDate");
            frmPatient.dtmFreeCardEnd.Value = Value(patient, "FreePrescriptionCardDateEnd");
            frmPatient.txtCertificateNr.Text = Value(patient, "CertificateNr").ToString();
            SelectItem(frmPatient.cboCounty, Value(patient, "County_ID"));
            frmPatient.cboCareModel.SelectedIndex = frmPatient.cboCareModel.FindStringExact(Value(patient, "CareModel").ToString());
            // The category is stored by its name (SeSpecialCondition), the list holds its number.
            SeSpecialCondition category;
            SelectItem(frmPatient.cboPatientCategory, Enum.TryParse(Value(patient, "SpecialCondition").ToString(), out category) ? (int)category : 0);
            frmPatient.chkNotInSkaPa.Checked = Value(patient, "NotSendToSkaPa") as bool? == true;
            SelectItem(frmPatient.cboSTBPatientGroup, Value(patient, "STBPatientGroup_ID"));
            frmPatient.chkConsentToMarketingSe.Checked = Value(patient, "ConsentToMarketing") as bool? == true;
            _countySettings = County(Value(patient, "County_ID"));
        }

        private static object Value(DataRow patient, string column)
        {
            return patient.Table.Columns.Contains(column) ? patient[column] : DBNull.Value;
        }

        /// <summary>
        /// The item whose id (or code, IdHelpString) is the value; none gives the blank first item.
        /// </summary>
        private static void SelectItem(ComboBox box, object value)
        {
            box.SelectedIndex = box.Items.Count > 0 ? 0 : -1;
            foreach (CboItemOpus item in box.Items)
            {
                if (value != DBNull.Value && (item.IdHelpString ?? item.ID.ToString()) == value.ToString())
                {
                    box.SelectedItem = item;
                    return;
                }
            }
        }

        /// <summary>
        /// The chosen item's id; the blank item (0) is no value.
        /// </summary>
        private static object ItemID(ComboBox box)
        {
            CboItemOpus item = box.SelectedItem as CboItemOpus;
            return item == null || item.ID == 0 ? DBNull.Value : item.ID;
        }

        private static CountySettings County(object countyID)
        {
            return countyID is int && (int)countyID > 0 ? new CountySettings((int)countyID) : null;
        }

        /// <summary>
        /// Writes a changed value into the patient's row and marks the card changed; false while the card loads or
        /// where the row has no such column.
        /// </summary>
        private bool SetPatientValue(string column, object value)
        {
            if (_loadingData || bmActor == null || bmActor.Position < 0)
                return false;
            DataRow patient = ((DataRowView)bmActor.Current).Row;
            if (!patient.Table.Columns.Contains(column))
                return false;
            if (!Equals(patient[column], value))
            {
                patient[column] = value;
                _dirty = true;
            }
            return true;
        }

        private void cboPatientClass_SelectedIndexChanged(object sender, EventArgs e)
        {
            SetPatientValue("PatientClass", ItemID(frmPatient.cboPatientClass));
        }

        private void cboCountryCode_SelectedIndexChanged(object sender, EventArgs e)
        {
            CboItemOpus item = frmPatient.cboCountryCode.SelectedItem as CboItemOpus;
            SetPatientValue("CountryCode", item == null || item.IdHelpString == "" ? DBNull.Value : item.IdHelpString);
        }

        /// <summary>
        /// A new county brings its settings: where it demands a certificate number or a patient category and the card
        /// has none, the user is told.
        /// </summary>
        private void cboCounty_SelectedIndexChanged(object sender, EventArgs e)
        {
            object countyID = ItemID(frmPatient.cboCounty);
            if (!SetPatientValue("County_ID", countyID))
                return;
            _countySettings = County(countyID);
            if (_countySettings != null && _countySettings.DemandCertificateNr && frmPatient.txtCertificateNr.Text.Trim().Length == 0)
                UserMessage.ShowWarning(frmPatient, Properties.Resources.frmPatient_CertificateNrDemanded);
            if (_countySettings != null && _countySettings.DemandSpecialCondition && ItemID(frmPatient.cboPatientCategory) == DBNull.Value)
                UserMessage.ShowWarning(frmPatient, Properties.Resources.frmPatient_SpecialConditionDemanded);
        }

        private void cboCareModel_SelectedIndexChanged(object sender, EventArgs e)
        {
            string careModel = Convert.ToString(frmPatient.cboCareModel.SelectedItem);
            SetPatientValue("CareModel", careModel.Length == 0 ? DBNull.Value : careModel);
        }

        private void cboPatientCategory_SelectedIndexChanged(object sender, EventArgs e)
        {
            object category = ItemID(frmPatient.cboPatientCategory);
            SetPatientValue("SpecialCondition", category == DBNull.Value ? category : ((SeSpecialCondition)(int)category).ToString());
        }

        private void cboSTBPatientGroup_SelectedIndexChanged(object sender, EventArgs e)
        {
            SetPatientValue("STBPatientGroup_ID", ItemID(frmPatient.cboSTBPatientGroup));
        }

        /// <summary>
        /// A subscription is made in the dental record (with its contract), not here: the box can end one, which, as the
        /// record's reversal does, brings the patient back to the Normal class.
        /// </summary>
        private void chkSubscription_Click(object sender, EventArgs e)
        {
            if (_loadingData || bmActor == null || bmActor.Position < 0)
                return;
            object subscription = Value(((DataRowView)bmActor.Current).Row, "SubscriptionID");
            if (frmPatient.chkSubscription.Checked)
                frmPatient.chkSubscription.Checked = subscription != DBNull.Value;
            else if (subscription != DBNull.Value && SetPatientValue("SubscriptionID", DBNull.Value))
                SelectItem(frmPatient.cboPatientClass, (int)ePatientClass.Normal);
        }

        private void chkNotInSkaPa_CheckedChanged(object sender, EventArgs e)
        {
            SetPatientValue("NotSendToSkaPa", frmPatient.chkNotInSkaPa.Checked);
        }

        private void chkConsentToMarketingSe_CheckedChanged(object sender, EventArgs e)
        {
            SetPatientValue("ConsentToMarketing", frmPatient.chkConsentToMarketingSe.Checked);
        }

        /// <summary>
        /// Raised on leaving the free card's number or either of its dates (and the hidden green card, left as it is).
        /// </summary>
        private void FreeCard_Leave(object sender, EventArgs e)
        {
            if (sender == frmPatient.txtFreeCard)
                SetPatientValue("FreePrescriptionCardNo", frmPatient.txtFreeCard.Text.Trim().Length == 0 ? DBNull.Value : frmPatient.txtFreeCard.Text.Trim());
            else if (sender == frmPatient.dtmFreeCard)
                SetPatientValue("FreePrescriptionCardDate", frmPatient.dtmFreeCard.Value ?? DBNull.Value);
            else if (sender == frmPatient.dtmFreeCardEnd)
                SetPatientValue("FreePrescriptionCardDateEnd", frmPatient.dtmFreeCardEnd.Value ?? DBNull.Value);
        }

        /// <summary>
        /// Where the county's settings ask for the check, a number its pattern refuses is not taken: the user is told
        /// and the field shows the patient's number again.
        /// </summary>
        private void txtCertificateNr_Leave(object sender, EventArgs e)
        {
            if (_loadingData || bmActor == null || bmActor.Position < 0)
                return;
            string number = frmPatient.txtCertificateNr.Text.Trim();
            if (number.Length > 0 && _countySettings != null && _countySettings.CheckCertificateNr && !Regex.IsMatch(number, _countySettings.RegExCertificateNr))
            {
                UserMessage.ShowWarning(frmPatient, Properties.Resources.frmPatient_CertificateNrNotValid);
                frmPatient.txtCertificateNr.Text = Value(((DataRowView)bmActor.Current).Row, "CertificateNr").ToString();
                return;
            }
            SetPatientValue("CertificateNr", number.Length == 0 ? DBNull.Value : number);
        }
    }
}
