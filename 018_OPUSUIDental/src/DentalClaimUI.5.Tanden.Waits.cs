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
        /// Stamps clinic, provider, tooth, ATB/STB and high-cost values onto the first
        /// SeClaimMessage row and validates it. Returns null when the dataset holds no claim row.
        /// Only the first claim row is changed, even if there are more.
        /// </summary>
        public object ValidateRequest_V8(System.Data.DataSet dsClaim, int noOfATBUsage, decimal ATBAmount, decimal STBAmount, int STBCause,
            bool setTeeth, int teethCount, int untreatedTeehCount, bool resetHighCost, bool setPlannedTreatmentDate, DateTime plannedTreatmentDate,
            FKClaimMode claimMode, Form parent, bool showValidatedOkMsg)
        {
            ValidateClaimResponse6Type validationResult = null;
            frmSynchronousStatusInfo fc = new frmSynchronousStatusInfo(1);
            try
            {
                string clinicNo = _opusGlb.ActiveBusiness.ClinicNo;
                // Dashes are stripped from the personal number. For a provider whose country code
                // is set and is not "SE", the organisation number is sent instead.
                string socSecNo = _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", "");
                if (_opusGlb.ActiveEmployee.CountryCode != "" && _opusGlb.ActiveEmployee.CountryCode != "SE")
                    socSecNo = _opusGlb.ActiveEmployee.OrgNo;


                if (dsClaim.Tables["SeClaimMessage"].Rows.Count > 0)
                {
                    // DoEvents lets the status form paint before the synchronous validation call
                    // blocks the UI thread.
                    fc.Show();
                    System.Windows.Forms.Application.DoEvents();

                    DataRow drClaim = dsClaim.Tables["SeClaimMessage"].Rows[0];

                    drClaim["ClinicID"] = clinicNo;
                    drClaim["ProviderSocialInsuranceNo"] = socSecNo;

                    if (setTeeth)
                    {
                        drClaim["TeethCount"] = teethCount;
                        drClaim["UntreatedTeethCount"] = untreatedTeehCount;
                    }
                    drClaim["ATBUsageCount"] = noOfATBUsage;
                    drClaim["ATBAmount"] = ATBAmount;
                    // STB amount and cause are written only together, and only for a positive
                    // cause. Otherwise any STB values already on the row are left as they are.
                    if (STBCause > 0)
                    {
                        drClaim["STBAmount"] = STBAmount;
                        drClaim["STBCause"] = STBCause;
                    }
                    drClaim["HighCostResetFlag"] = resetHighCost;
                    if (dsClaim.Tables["SEClaimMessageTreatments"].Rows.Count > 0)
                    {
                        foreach (DataRow item in dsClaim.Tables["SEClaimMessageTreatments"].Rows)
                        {
                            // A treatment with a missing or non-positive ID has not been stored
                            // yet. SetAdded is only allowed on an Unchanged row, so AcceptChanges
                            // comes first. Together they force the row into the Added state
                            // whatever state it had before.
                            if (Functions.NotDBNullInt(item["SEClaimMessageTreatmentsID"]) <= 0)
                            {
                                item.AcceptChanges();
                                item.SetAdded();
                            }
                            if (setPlannedTreatmentDate)
                                item["PlannedTreatmentDate"] = plannedTreatmentDate;
                        }
                    }

                    string businessNo = _opusGlb.ActiveBusiness.OrgNo;
                    validationResult = TandenValidateClaimRequest_V8(businessNo, ref dsClaim, claimMode);

                    fc.Close();

                    // Validation counts as not approved only when some item comes back with status
                    // Dubbletterkontroll. Other item statuses do not change the message shown.
                    bool okStatus = true;
                    if (validationResult.itemresult != null)
                        for (int i = 0; i < validationResult.itemresult.Length; i++)
                            if (validationResult.itemresult[i].status == ValidateClaimItemStatusType.Dubbletterkontroll)
                                okStatus = false;

                    // The approval message is optional through showValidatedOkMsg. The rejection
                    // message is always shown.
                    if (okStatus && showValidatedOkMsg)
                    {
                        UserMessage.ShowInformation(parent, "Valideringen är godkänd enligt Försäkringskassans valideringsmotor.\n" +
                            "Valideringen hanterar ej undantag i regelverket och vid en efterhandskontroll kan Försäkringskassans beslut revideras.");
                    }
                    else if (!okStatus)
                    {
                        UserMessage.ShowInformation(parent, "Valideringen är färdig. Resultatet blev ej godkänt av FK.");
                    }
                }
                return validationResult;

            }
            catch (OpusException ex)
            {
                fc.Close();
                throw ex;
            }
            finally
            {
                // Closing here covers every exit path. fc is always assigned before the try, so
                // the null check never skips the close.
                if (null != fc) fc.Close();
            }
        }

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
