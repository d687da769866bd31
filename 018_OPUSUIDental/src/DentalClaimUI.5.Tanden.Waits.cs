// Members of DentalClaimUI moved unchanged out of DentalClaimUI.5.Tanden.cs: they call FK Tanden members that still wait in 009/019 or names of another version (see the project file).
using System;
using System.Data;
using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.DataAccess.Dental.TandenV8;

namespace OPUS.UI.Dental
{
    public partial class UISeTVR2008 : BaseUI
    {

        /// <summary>
        /// Maps the stored codes to service enums. TreatmentPerformed 1–3 and ProviderRole 1–4 are
        /// mapped. Any other value, including 0, keeps the defaults Kontroll and
        /// Behörig_tandläkare.
        /// </summary>
        private void SetV8Parameters(DataRow dr, out TreatmentPerformedType treatmentPerformedType, out DentistRoleType dentistRoleType)
        {
            treatmentPerformedType = TreatmentPerformedType.Kontroll;
            dentistRoleType = DentistRoleType.Behörig_tandläkare;

            byte treatmentPerformed = Functions.NotDBNullByte(dr["TreatmentPerformed"]);
            if (treatmentPerformed == (byte)1)
                treatmentPerformedType = TreatmentPerformedType.Kontroll;
            if (treatmentPerformed == (byte)2)
                treatmentPerformedType = TreatmentPerformedType.Akut_behandling;
            if (treatmentPerformed == (byte)3)
                treatmentPerformedType = TreatmentPerformedType.Ej_undersökning_behandling_provtagning;

            byte providerRole = Functions.NotDBNullByte(dr["ProviderRole"]);
            if (providerRole == (byte)1)
                dentistRoleType = DentistRoleType.Behörig_tandläkare;
            if (providerRole == (byte)2)
                dentistRoleType = DentistRoleType.Specialisttandläkare;
            if (providerRole == (byte)3)
                dentistRoleType = DentistRoleType.Legitimerad_tandhygienist;
            if (providerRole == (byte)4)
                dentistRoleType = DentistRoleType.Student;
        }

        /// <summary>
        /// Submits a single claim after confirmation. Rows[0] is read unconditionally, so the
        /// dataset must hold at least one claim row.
        /// </summary>
        public DialogResult TandenSubmitAndSaveClaimRequest_V8(string organizationNumber, ref System.Data.DataSet dsToValidate)
        {
            DialogResult dr = UserMessage.ShowQuestion(GetTestimonalMessage());
            if (DialogResult.Yes == dr)
            {
                PatientHandler ph = null;
                int claimActorID = 0;
                if (dsToValidate.Tables["SeClaimMessage"].Rows.Count == 1)
                    claimActorID = (int)dsToValidate.Tables["SeClaimMessage"].Rows[0]["PatientActor_ID"];

                DataRow dataRowClaim = dsToValidate.Tables["SeClaimMessage"].Rows[0];
                TreatmentPerformedType treatmentPerformedType;
                DentistRoleType dentistRoleType;
                SetV8Parameters(dataRowClaim, out treatmentPerformedType, out dentistRoleType);

                if (claimActorID == _opusGlb.ActiveCustomer.ActorID)
                    ph = (PatientHandler)_opusGlb.ActiveCustomerHandler;
                else
                    ph = new PatientHandler(claimActorID, false);

                dsToValidate = _opusGlb.DentalWebService.TandenSubmitAndSaveClaimRequest_V8(_opusGlb.ActiveBusiness.ActorID, organizationNumber, 0, dsToValidate, ph.Data.CountryCode,
                    ph.Data.DisplayedPersonalNo, ph.Data.EUCertificateNo, ph.Data.PassportNo, treatmentPerformedType, dentistRoleType);
            }
            else
            {
                // Declining does not discard the claim. The warning tells the user it stays saved
                // but is not sent.
                UserMessage.ShowWarning("\n\n\n\n\n\nObservera att begäran nu är sparad men är INTE skickad till FK!\n\n\n\n\n\n\n\n\n\n");
            }
            return dr;
        }

        /// <summary>
        /// Submits every claim in the dataset separately and merges the per-claim results. Column
        /// names for the patient lookup are passed in because the customer table is chosen by the
        /// caller.
        /// </summary>
        private DataSet SubmitAndSaveClaimRequests_V8(int businessID, string orgNo, DataSet ds, string tableName, string columnNamePatientActorID,
            string columnNameCountry, string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
        {
            string country, displayedPersonalNo, euCertificate, passportNo;
            int clinicID;
            DateTime createDateTime;
            DataSet result = new DataSet();

            // Loop all claims (one per customer) included in the dataset
            foreach (DataRow drCustomer in ds.Tables["SEClaimMessage"].Rows)
            {
                // Clone copies only the schema. Each copy then holds one claim and its treatments,
                // so one failing claim does not affect the others.
                DataSet dsCopy = ds.Clone();
                dsCopy.Tables["SEClaimMessage"].ImportRow(drCustomer);
                foreach (DataRow drChild in drCustomer.GetChildRows("SEClaimMessageTreatments"))
                {
                    dsCopy.Tables["SEClaimMessageTreatments"].ImportRow(drChild);
                }

                // Find the dataRow in the customer dataset
                DataRow[] customerRows;
                // The filter is built from the claim's numeric patient ID. A claim with no
                // matching customer row is merged back unsent and without a RowError.
                customerRows = ds.Tables[tableName].Select(columnNamePatientActorID + " = " + drCustomer["PatientActor_ID"]);
                if (0 != customerRows.Length)
                {
                    DataRow customer = customerRows[0];
                    country = customer[columnNameCountry].ToString();
                    displayedPersonalNo = customer[columnNameDisplayedPersonalNo].ToString();
                    euCertificate = customer[columnNameEuCertificate].ToString();
                    passportNo = customer[columnNamePassportNo].ToString();
                    clinicID = (int)drCustomer["ClinicID"];
                    createDateTime = (DateTime)drCustomer["CreatedDate"];

                    TreatmentPerformedType treatmentPerformedType;
                    DentistRoleType dentistRoleType;

                    SetV8Parameters(drCustomer, out treatmentPerformedType, out dentistRoleType);

                    try
                    {
                        // A claim is sent only when the patient has no earlier unsent claims at
                        // this clinic. Otherwise the row is marked with an error telling the user
                        // to send the earlier claims first.
                        if (_opusGlb.DentalWebService.CountPreviousClaims(clinicID, displayedPersonalNo, createDateTime, true) == 0)
                        {
                            // The copy is replaced by the dataset the service returns, so the
                            // merged result holds the saved state rather than the input.
                            dsCopy = _opusGlb.DentalWebService.TandenSubmitAndSaveClaimRequest_V8(businessID, orgNo, 0, dsCopy, country, displayedPersonalNo, euCertificate, passportNo, treatmentPerformedType, dentistRoleType);
                        }
                        else
                        {
                            drCustomer.RowError = "Det finns räkningar för denna patient på tidigare datum som inte är inskickade till Försäkringskassan.\nDu måste skicka in dessa räkningar innan denna rad kan skickas!";
                            dsCopy.Tables["SEClaimMessage"].Rows[0].RowError = drCustomer.RowError;
                        }
                    }
                    catch (OpusException ex)
                    {
                        // Only OpusException is handled per claim. Any other exception leaves the
                        // loop and discards the results gathered so far.
                        base.HandleError(ex);
                        drCustomer.RowError = ex.Message;
                        dsCopy.Tables["SEClaimMessage"].Rows[0].RowError = drCustomer.RowError;
                        // Answering No stops the batch but still returns what was processed,
                        // including the failed claim with its RowError.
                        if (DialogResult.No == UserMessage.ShowQuestion("Vill du fortsätta med listan?"))
                        {
                            result.Merge(dsCopy);
                            return result;
                        }
                    }
                }
                result.Merge(dsCopy);
            }

            return result;
        }

        /// <summary>
        /// Returns null when the user does not confirm. In that case nothing is submitted.
        /// </summary>
        public DataSet TandenSubmitAndSaveClaimRequests_V8(string organizationNumber, ref DataSet dsToValidate, string tableName, string columnNamePatientActorID, string columnNameCountry, string columnNameDisplayedPersonalNo,
            string columnNameEuCertificate, string columnNamePassportNo)
        {
            DialogResult dr = UserMessage.ShowQuestion(GetTestimonalMessage());
            if (DialogResult.Yes == dr)
            {
                return SubmitAndSaveClaimRequests_V8(_opusGlb.ActiveBusiness.ActorID, organizationNumber, dsToValidate, tableName, columnNamePatientActorID, columnNameCountry, columnNameDisplayedPersonalNo,
                    columnNameEuCertificate, columnNamePassportNo);
            }
            return null;
        }
    }
}
