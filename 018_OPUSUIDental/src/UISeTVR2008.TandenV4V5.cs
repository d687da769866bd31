// Försäkringskassan "Tanden" members: they use the FK schema types of
// OPUS.DataAccess.Dental.TandenV2..V8 (ValidateClaimResponse*Type, TreatmentPerformedType, DentistRoleType, ErrorResponseType ...)
// and the Tanden pieces of 009 DentalWebService.
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using OPUS.UI.General;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.Data.Main;
using SystemGlobal = OPUS.Global.OpusGlobal;

namespace OPUS.UI.Dental
{
    public partial class UISeTVR2008 : BaseUI
    {

        /// <summary>
        /// Forwards dental-insurance claim, contract, statistical-visit and message calls to the
        /// DentalWebService held by the SystemGlobal singleton, for the V4 and V5 forms of the
        /// interface, and most members are one-line pass-throughs. The rest check conditions before
        /// forwarding: a patient or dental-care customer must be selected, the claim row's
        /// PatientActor_ID is compared with the active patient, and several submissions first ask
        /// the user to confirm the GetTestimonalMessage question. Patient identity (country code,
        /// displayed personal number, EU certificate number, passport number) comes from a
        /// PatientHandler and is sent alongside the DataSet. That handler is the active one when
        /// the claim belongs to the active customer, otherwise one built from the actor ID.
        /// Validate-and-save wrappers call the validate method first and save only when it returns
        /// a response, while batch submissions of claims, statistical visits and contracts loop
        /// over rows and send them one at a time.
        /// </summary>
        internal void SetSubmittedStatisticalVisitAsDeleted_V4()
        {
            SystemGlobal.Instance().DentalWebService.SetSubmittedStatisticalVisitAsDeleted_V4();
        }

        internal DataSet GetStatisticalVisitsToSubmit_V4(int seStatisticalVisit_ID)
        {
            return SystemGlobal.Instance().DentalWebService.GetStatisticalVisitsToSubmit_V4(seStatisticalVisit_ID);
        }

        /// <summary>
        /// Plockar upp lista med statistiska besök för klinik. V4.
        /// </summary>
        public DataSet GetStatisticalVisits_V4(string clinicID)
        {
            return SystemGlobal.Instance().DentalWebService.GetStatisticalVisits_V4(clinicID);
        }

        /// <summary>
        /// Hämtar folder som innehåller info om utbetalningar. V4.
        /// </summary>
        public DataSet TandenGetPaymentSpecificationResponse_V4(int businessID)
        {
            return SystemGlobal.Instance().DentalWebService.TandenGetPaymentSpecificationResponse_V4(businessID);
        }

        /// <summary>
        /// Hämtar data om felmeddelanden. V4
        /// </summary>
        public DataSet TandenGetErrorResponse_V4(int businessID)
        {
            return SystemGlobal.Instance().DentalWebService.TandenGetErrorResponse_V4(businessID);
        }

        /// <summary>
        /// Hämtar folder som innehåller info om abonnemangsbesked V4.
        /// </summary>
        public DataSet TandenGetSubscriptionDentalcareResponse_V4(int businessID)
        {
            return SystemGlobal.Instance().DentalWebService.TandenGetSubscriptionDentalcareResponse_V4(businessID);
        }

        /// <summary>
        /// Hämtar folder som innehåller info för Försäkringskassans roundtrip till
        /// testet på OPUS kanalen. V4
        /// </summary>
        public DataSet TandenGetTestRoundTripResponse_V4(int businessID)
        {
            return SystemGlobal.Instance().DentalWebService.TandenGetTestRoundTripResponse_V4(businessID);
        }

        /// <summary>
        /// Anropar metoden som plockar fram svarsmeddelanden avseende förhandsbesked.
        /// </summary>
        public DataSet TandenGetPreAssessmentClaimResponse_V4(int businessID)
        {
            return SystemGlobal.Instance().DentalWebService.TandenGetPreAssessmentClaimResponse_V4(businessID);
        }

        /// <summary>
        /// Only this overload passes saveToDB and returns the FKResponseResultType. Like the other
        /// overloads, it moves businessID to the first argument position of the web service call.
        /// </summary>
        public FKResponseResultType TandenGetMessage_V4(string organizationNo, string clinicID, int businessID, Guid requestID, bool saveToDB)
        {
            return SystemGlobal.Instance().DentalWebService.TandenGetMessage_V4(businessID, organizationNo, clinicID, requestID, saveToDB);
        }

        /// <summary>
        /// This overload narrows the fetch to one requestID and returns the int result of the web
        /// service.
        /// </summary>
        public int TandenGetMessage_V4(string organizationNo, string clinicID, int businessID, Guid requestID)
        {
            return SystemGlobal.Instance().DentalWebService.TandenGetMessage_V4(businessID, organizationNo, clinicID, requestID);
        }

        /// <summary>
        /// Anropar metoden som inleder "meddelandekön" för klinik (alla kör...), antingen med eller utan guid. V4.
        /// </summary>
        public int TandenGetMessage_V4(string organizationNo, string clinicID, int businessID)
        {
            return SystemGlobal.Instance().DentalWebService.TandenGetMessage_V4(businessID, organizationNo, clinicID);
        }

        /// <summary>
        /// Anropar metoden som skickar förfrågan till FK för test av kommunikationsvägen
        /// </summary>
        public Guid TandenTestConnectivity_V4(string organizationNo)
        {
            // Without a selected dental-care customer nothing is sent and Guid.Empty is returned,
            // so callers must treat Guid.Empty as "no request made". The actor ID sent comes from
            // ActiveBusiness, not from a parameter.
            if (SystemGlobal.Instance().CheckIfCustomerIsSelected(Data.Main.ActorType.DentalCare))
            {
                return SystemGlobal.Instance().DentalWebService.TandenTestConnectivity_V4(SystemGlobal.Instance().ActiveBusiness.ActorID, organizationNo);
            }
            return Guid.Empty;
        }


        /// <summary>
        /// Spara ett validerat svar från TVR för Tandvårdsförsäkringen. V5
        /// </summary>
        public DataSet TandenSaveClaimRequest_V5(DataSet dsToValidate, OPUS.DataAccess.Dental.TandenV5.ValidateClaimResponse4Type claimResponseType, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, decimal atbAmount, bool preassessment, decimal stbAmount = 0)
        {
            // stbAmount defaults to 0. The V5 validate-and-save wrapper depends on that default
            // because it never passes this argument.
            return SystemGlobal.Instance().DentalWebService.TandenSaveClaimRequest_V5(dsToValidate, claimResponseType, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment, stbAmount);
        }

        /// <summary>
        /// Sparar en Begäran då vi redan har ett svar från FK. V5
        /// </summary>
        public DataSet TandenSaveClaimRequest_V5(DataSet dsToValidate, OPUS.DataAccess.Dental.TandenV5.ValidateClaimResponse4Type claimResponseType)
        {
            return SystemGlobal.Instance().DentalWebService.TandenSaveClaimRequest_V5(dsToValidate, claimResponseType);
        }








        /// <summary>
        /// Hämtar ett responsemeddelande för utbetalningsmeddelande. V4.
        /// </summary>
        public DataSet GetSeFKResponseMessageByID_V4(int SeFKResponseMessageID)
        {
            return SystemGlobal.Instance().DentalWebService.GetSeFKResponseMessageByID_V4(SeFKResponseMessageID);
        }

        /// <summary>
        /// Raderar metaddatat som detaljerar utbetalningen. V4
        /// </summary>
        public bool DeletePaymentSpecificationByID_V4(int SeFKResponseMessageID)
        {
            return SystemGlobal.Instance().DentalWebService.DeletePaymentSpecificationByID_V4(SeFKResponseMessageID);
        }

        /// <summary>
        /// Kallar på metoden som uppdaterar Grupp 5 fältet.
        /// </summary>
        public bool UpdateClaimIDBySeClaimMessageID_V4(int SeClaimMessageID, string newClaimID)
        {
            // The initial true is never returned as it stands. It is replaced either by the web
            // service result or by false in the catch.
            bool returnBool = true;

            try
            {
                returnBool = SystemGlobal.Instance().DentalWebService.UpdateClaimIDBySeClaimMessageID_V4(SeClaimMessageID, newClaimID);
            }
            catch (Exception error)
            {
                // The exception is shown to the user and swallowed here, so callers only see false
                // and never the error itself.
                UserMessage.ShowError(error.Message);
                returnBool = false;
            }
            return returnBool;
        }






        public DataSet RegisterPatient_V5(string orgNo, string country, int actorID, string surname, string name, DateTime birthdate, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            DataSet ds = null;
            // If the user answers anything but Yes, nothing is registered and null is returned.
            if (DialogResult.Yes == UserMessage.ShowQuestion(GetTestimonalMessage()))
            {
                // The active business's actor ID is sent as the first argument, and the actorID
                // parameter is passed on separately after country.
                ds = OPUS.Global.OpusGlobal.Instance().DentalWebService.TandenRegisterPatient_V5(OpusGlobal.Instance().ActiveBusiness.ActorID, orgNo, country, actorID, surname, name, birthdate, displayedPersonalNo, euCertificate, passportNo);
            }
            return ds;
        }

        /// <summary>
        /// Anropar metoden för att göra förhandsbesked enligt TVRgränssnitt V5
        /// </summary>
        public Guid TandenPreAssessmentClaimRequest_V5(string organizationNumber, ref DataSet dsToValidate)
        {
            // A pre-assessment is only sent when a patient is selected. Otherwise the method falls
            // through to Guid.Empty.
            if (SystemGlobal.Instance().CheckIfCustomerIsSelected(Data.Main.ActorType.Patient))
            {
                // The cast requires the active customer handler to be a PatientHandler, which the
                // patient check above is meant to guarantee.
                PatientHandler patientHnd = (PatientHandler)SystemGlobal.Instance().ActiveCustomerHandler;
                int patientID = 0;
                // patientID stays 0 unless the claim set has exactly one SeClaimMessage row. With
                // zero or several rows, the comparison below returns Guid.Empty unless the active
                // patient's ActorID is itself 0.
                if (dsToValidate.Tables["SeClaimMessage"].Rows.Count == 1)
                {
                    patientID = (int)dsToValidate.Tables["SeClaimMessage"].Rows[0]["PatientActor_ID"];
                }
                // Unlike the validate methods, a pre-assessment is only allowed for the active
                // patient. A claim for another patient gets Guid.Empty instead of a freshly built
                // PatientHandler.
                if (patientID != patientHnd.Data.ActorID)
                {
                    return Guid.Empty;
                }
                return SystemGlobal.Instance().DentalWebService.TandenPreAssessmentClaimRequest_V5(SystemGlobal.Instance().ActiveBusiness.ActorID, organizationNumber, ref dsToValidate, patientHnd.Data.CountryCode, patientHnd.Data.DisplayedPersonalNo, patientHnd.Data.EUCertificateNo, patientHnd.Data.PassportNo);
            }
            return Guid.Empty;
        }







        /// <summary>
        /// This overload limits processing to the responses of one requestID. The two-argument
        /// overload below processes the clinic's responses without that filter.
        /// </summary>
        public DataSet ProcessClaimResponses_V4(int businessID, string clinicID, Guid requestID)
        {
            return SystemGlobal.Instance().DentalWebService.ProcessClaimResponses_V4(businessID, clinicID, requestID);
        }

        /// <summary>
        /// Anropar metoden som plockar äskandesvar för klinik. V4
        /// </summary>
        public DataSet ProcessClaimResponses_V4(int businessID, string clinicID)
        {
            return SystemGlobal.Instance().DentalWebService.ProcessClaimResponses_V4(businessID, clinicID);
        }

        /// <summary>
        /// Kallar på metoden som skickar in statistiska besök. V4.
        /// </summary>
        internal void SubmitStatisticalVisits_V4(DataView dataView)
        {
            // An empty view returns at once, before the status window is created.
            if (dataView.Count < 1)
            {
                return;
            }

            // The status window stays open for the whole loop and is closed on both the success
            // path and the exception path.
            OPUS.UI.General.frmSynchronousStatusInfo synchStatus = new General.frmSynchronousStatusInfo(1);
            synchStatus.Show();
            try
            {
                foreach (System.Data.DataRowView rowToSubmit in dataView)
                {
                    // Each row's submission data is fetched again by its SeStatisticalVisitID.
                    // Rows whose first result table is empty are skipped without any message.
                    DataSet ds = GetStatisticalVisitsToSubmit_V4(int.Parse(rowToSubmit["SeStatisticalVisitID"].ToString()));
                    if (ds.Tables[0].Rows.Count > 0)
                    {
                        // Both the view row and the freshly fetched DataSet are handed to the web
                        // service for that one visit.
                        SystemGlobal.Instance().DentalWebService.TandenStatisticalVisitRequest_V4(rowToSubmit, ds);
                    }
                }
                synchStatus.Close();
            }
            catch (Exception error)
            {
                // The window is closed before rethrowing, so it does not stay open. Rows after the
                // failing one are not submitted, and rows before it have already been sent.
                synchStatus.Close();
                throw error;
            }
        }

        /// <summary>
        /// Anropar metoden som plockar fram svarsmeddelanden avseende inskickade begäran.
        /// </summary>
        public DataSet TandenGetSubmitClaimResponse_V4(int businessID)
        {
            return SystemGlobal.Instance().DentalWebService.TandenGetSubmitClaimResponse_V4(businessID);
        }

        /// <summary>
        /// Anropar metoden för Försäkringskassans uundandragliga kontroll av systemintegritet mm, enligt V4
        /// </summary>
        public Guid TandenTestRoundTrip_V4(string organizationNo, string clinicID, string dentistID)
        {
            // This method checks only that the active business has a positive ActorID, not that a
            // customer is selected. With no business, Guid.Empty is returned.
            if (SystemGlobal.Instance().ActiveBusiness.ActorID > 0)
            {
                return SystemGlobal.Instance().DentalWebService.TandenTestRoundTrip_V4(SystemGlobal.Instance().ActiveBusiness.ActorID, organizationNo, clinicID, dentistID);
            }
            return Guid.Empty;
        }

        /// <summary>
        /// Anropar metoden som hanterar inskickade abonnemang.
        /// </summary>
        public DataSet ProcessDentalCareContractResponses_V4(int businessID, string clinicID)
        {
            return SystemGlobal.Instance().DentalWebService.ProcessDentalCareContractResponses_V4(businessID, clinicID);
        }

        /// <summary>
        /// Skickar in abonnemangsbegäran TVR2008 version V4
        /// </summary>
        public DialogResult TandenSubmitDentalCareContracts_V4(DataSet dsContracts)
        {
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            // The user's answer is returned in every case. Any answer other than Yes returns
            // before a single contract is touched.
            DialogResult accept = UserMessage.ShowQuestion(GetTestimonalMessage());
            if (accept != DialogResult.Yes)
            {
                return accept;
            }

            PatientHandler ph = null;
            DataRow row = null;
            // One list is reused for all rows. It is cleared at the end of each iteration so that
            // one contract's diagnosis codes never reach the next contract.
            List<string> diagnosis = new List<string>();
            string pOrgNo = opusGlobal.ActiveBusiness.OrgNo;
            // ClinicNo must parse as an int. A non-numeric value throws before any row is
            // processed.
            int activeClinicID = int.Parse(opusGlobal.ActiveBusiness.ClinicNo);

            int clinicID = 0;
            int patientActorID = 0;

            for (int i = 0; i < dsContracts.Tables["SeDentalCareContract"].Rows.Count; i++)
            {
                row = dsContracts.Tables["SeDentalCareContract"].Rows[i];

                string organizationNumber = Functions.NotDBNullString(row["OrganizationNumber"]);
                clinicID = Functions.NotDBNullInt(row["ClinicID"]);

                // Organization numbers are compared with hyphens removed, so "123456-7890" equals
                // "1234567890". The first row belonging to another clinic or organization throws,
                // and rows earlier in the loop have already been sent by then.
                if (organizationNumber.Replace("-", "") != pOrgNo.Replace("-", "") || clinicID != activeClinicID)
                {
                    throw new OpusException("Aktiv klinik försöker skicka en annan kliniks abonnemang till Försäkringskassan");
                }

                // A patient handler is only resolved for unsent rows, which are the only rows the
                // branches below use it for. The active handler is reused when the row's patient
                // is the active customer, and otherwise a handler is built from PatientActor_ID.
                if (row["SubmitDate"] == DBNull.Value)
                {
                    patientActorID = int.Parse(row["PatientActor_ID"].ToString());
                    if (patientActorID == opusGlobal.ActiveCustomer.ActorID)
                    {
                        ph = (PatientHandler)opusGlobal.ActiveCustomerHandler;
                    }
                    else
                    {
                        ph = new PatientHandler(patientActorID, false);
                    }
                }

                // Unsent rows without a DentalCareContractID are new contracts and are submitted
                // with their diagnosis codes. Unsent rows with an ID are either modified (cancel
                // or changed end date) or updated. Rows that already have a SubmitDate fall
                // through both branches and are skipped.
                if (row["SubmitDate"] == DBNull.Value && row["DentalCareContractID"] == DBNull.Value)
                {
                    // Diagnosis rows are matched to the contract through SeDentalCareContract_ID
                    // equal to the row's SeDentalCareContractID.
                    foreach (DataRow diagnosisRow in dsContracts.Tables["SeDentalCareContractDiagnosis"].Select("SeDentalCareContract_ID = " + row["SeDentalCareContractID"].ToString()))
                    {
                        diagnosis.Add(diagnosisRow["DiagnosisCode"].ToString());
                    }
                    opusGlobal.DentalWebService.TandenSubmitDentalCareContract_V4(row, diagnosis, ph.Data.CountryCode, ph.Data.DisplayedPersonalNo, ph.Data.EUCertificateNo, ph.Data.PassportNo);
                }
                else if (row["SubmitDate"] == DBNull.Value && row["DentalCareContractID"] != DBNull.Value)
                {
                    if (row["CancelContract"] != DBNull.Value || row["ChangedEndDate"] != DBNull.Value)
                    {
                        // Clone copies only the schema, and ImportRow adds this single row.
                        // Tables[0].Rows[0] is then read as that row, so SeDentalCareContract must
                        // be the first table in the set.
                        DataSet dscsi = dsContracts.Clone();
                        dscsi.Tables["SeDentalCareContract"].ImportRow(row);
                        opusGlobal.DentalWebService.TandenModifyDentalCareContract_V4(dscsi.Tables[0].Rows[0], ph.Data.CountryCode, ph.Data.DisplayedPersonalNo, ph.Data.EUCertificateNo, ph.Data.PassportNo);
                    }
                    else
                    {
                        DataSet dscsi = dsContracts.Clone();
                        dscsi.Tables["SeDentalCareContract"].ImportRow(row);
                        // The update call receives a one-row DataSet by ref, built the same way as
                        // above, and the business ID is taken from the row's Business_ID column.
                        opusGlobal.DentalWebService.TandenUpdateSubscription_V4(int.Parse(row["Business_ID"].ToString()), pOrgNo, ref dscsi, ph.Data.CountryCode, ph.Data.DisplayedPersonalNo, ph.Data.EUCertificateNo, ph.Data.PassportNo);
                    }
                }
                diagnosis.Clear();
            }

            return accept;
        }

        /// <summary>
        /// Sparar en Begäran då vi redan har ett svar från FK. V4
        /// </summary>
        public DataSet TandenSaveClaimRequest_V4(DataSet dsToValidate, OPUS.DataAccess.Dental.TandenV4.ValidateClaimResponse4Type claimResponseType)
        {
            return SystemGlobal.Instance().DentalWebService.TandenSaveClaimRequest_V4(dsToValidate, claimResponseType);
        }

        /// <summary>
        /// Spara ett validerat svar från TVR för Tandvårdsförsäkringen. V4
        /// </summary>
        public DataSet TandenSaveClaimRequest_V4(DataSet dsToValidate, OPUS.DataAccess.Dental.TandenV4.ValidateClaimResponse4Type claimResponseType, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, decimal atbAmount, bool preassessment, decimal stbAmount = 0)
        {
            return SystemGlobal.Instance().DentalWebService.TandenSaveClaimRequest_V4(dsToValidate, claimResponseType, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment, stbAmount);
        }

        /// <summary>
        /// Kallar på metoden för att validera en begäran gentemot Tandvårdsförsäkringen V4
        /// </summary>
        public OPUS.DataAccess.Dental.TandenV4.ValidateClaimResponse4Type TandenValidateClaimRequest_V4(string organizationNumber, ref DataSet dsToValidate, FKClaimMode claimMode)
        {
            // When no patient is selected, null is returned and no validation is made.
            // TandenValidateAndSaveClaimRequest_V4 then skips saving.
            if (SystemGlobal.Instance().CheckIfCustomerIsSelected(Data.Main.ActorType.Patient))
            {
                PatientHandler patientHnd = null;

                int patientID = 0;
                // With anything but exactly one SeClaimMessage row, patientID stays 0.
                if (dsToValidate.Tables["SeClaimMessage"].Rows.Count == 1)
                {
                    patientID = (int)dsToValidate.Tables["SeClaimMessage"].Rows[0]["PatientActor_ID"];
                }

                // Unlike pre-assessment, a claim for a patient other than the active one is
                // allowed. A new PatientHandler is built for that patient ID, with false as its
                // second argument.
                if (patientID == SystemGlobal.Instance().ActiveCustomer.ActorID)
                {
                    patientHnd = (PatientHandler)SystemGlobal.Instance().ActiveCustomerHandler;
                }
                else
                {
                    patientHnd = new PatientHandler(patientID, false);
                }

                return SystemGlobal.Instance().DentalWebService.TandenValidateClaimRequest_V4(SystemGlobal.Instance().ActiveBusiness.ActorID, organizationNumber, ref dsToValidate, patientHnd.Data.CountryCode, patientHnd.Data.DisplayedPersonalNo, patientHnd.Data.EUCertificateNo, patientHnd.Data.PassportNo, claimMode);
            }

            return null;

        }

        /// <summary>
        /// Kallar på metoden för att skicka en ny begäran gentemot Försäkringskassans Tandvårdsförsäkring V4
        /// </summary>
        public DialogResult TandenSubmitAndSaveClaimRequest_V4(string organizationNumber, ref DataSet dsToValidate)
        {

            // dsToValidate is replaced by the web service's returned set only when the user
            // answers Yes. On any other answer nothing is sent and the user is warned that the
            // request stays unsent.
            DialogResult accept = UserMessage.ShowQuestion(GetTestimonalMessage());
            if (DialogResult.Yes == accept)
            {

                PatientHandler patientHnd = null;

                int patientID = 0;
                if (dsToValidate.Tables["SeClaimMessage"].Rows.Count == 1)
                {
                    patientID = (int)dsToValidate.Tables["SeClaimMessage"].Rows[0]["PatientActor_ID"];
                }

                if (patientID == SystemGlobal.Instance().ActiveCustomer.ActorID)
                {
                    patientHnd = (PatientHandler)SystemGlobal.Instance().ActiveCustomerHandler;
                }
                else
                {
                    patientHnd = new PatientHandler(patientID, false);
                }


                // 0 is passed as the row index, the single-claim case of the index that
                // SubmitAndSaveClaimRequests_V4 counts up per row.
                dsToValidate = SystemGlobal.Instance().DentalWebService.TandenSubmitAndSaveClaimRequest_V4(SystemGlobal.Instance().ActiveBusiness.ActorID, organizationNumber, 0, dsToValidate, patientHnd.Data.CountryCode, patientHnd.Data.DisplayedPersonalNo, patientHnd.Data.EUCertificateNo, patientHnd.Data.PassportNo);
            }
            else
            {

                UserMessage.ShowWarning("\n\n\n\n\n\nObservera att begäran nu är sparad men är INTE skickad till FK!\n\n\n\n\n\n\n\n\n\n");
            }


            return accept;
        }

        /// <summary>
        /// Builds returnSet one claim at a time: each SEClaimMessage row and its
        /// SEClaimMessageTreatments child rows are imported before that claim is sent. The
        /// patient's identity is looked up in a caller-named table with caller-named columns, so
        /// the same loop serves different patient tables. resultSet collects returnSet after every
        /// row and is what the method returns.
        /// </summary>
        private DataSet SubmitAndSaveClaimRequests_V4(int businessID, string orgNo, DataSet ds, string tableName, string columnNamePatientActorID,
                                                      string columnNameCountry, string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
        {
            string country;
            string swedishIDNo;
            string euCertificationNo;
            string passportNo;
            int clinicID;
            DateTime dateToCompare;
            DataRow row;
            country = null;
            swedishIDNo = null;
            euCertificationNo = null;
            passportNo = null;
            clinicID = 0;
            dateToCompare = DateTime.Now;
            row = null;

            // Clone copies the table structure and relations without data, so returnSet starts
            // empty and only grows through the imports below.
            DataSet returnSet = ds.Clone();
            DataSet resultSet = new DataSet();

            // i counts every claim row, including skipped ones, and is passed with returnSet to
            // the web service. It equals the position of the row just imported only while
            // returnSet holds one SEClaimMessage row per iteration.
            int i = 0;

            foreach (DataRow rowToSubmit in ds.Tables["SEClaimMessage"].Rows)
            {
                returnSet.Tables["SEClaimMessage"].ImportRow(rowToSubmit);

                foreach (DataRow treatmentsRowToImport in rowToSubmit.GetChildRows("SEClaimMessageTreatments"))
                {
                    returnSet.Tables["SEClaimMessageTreatments"].ImportRow(treatmentsRowToImport);
                }

                // The filter is built by concatenating the column name and the row's
                // PatientActor_ID. Only the first matching identity row is used.
                DataRow[] customerData = ds.Tables[tableName].Select(columnNamePatientActorID + " = " + rowToSubmit["PatientActor_ID"]);


                // If no identity row matches, the claim stays in returnSet but is neither
                // submitted nor marked with a RowError.
                if (customerData.Length != 0)
                {


                    row = customerData[0];

                    country = row[columnNameCountry].ToString();
                    swedishIDNo = row[columnNameDisplayedPersonalNo].ToString();
                    euCertificationNo = row[columnNameEuCertificate].ToString();
                    passportNo = row[columnNamePassportNo].ToString();

                    clinicID = (int)rowToSubmit["ClinicID"];
                    dateToCompare = (DateTime)rowToSubmit["CreatedDate"];

                    try
                    {
                        // A claim is only sent when CountPreviousClaims returns 0 for this clinic,
                        // personal number and the claim's CreatedDate. For example, a count of 1
                        // leaves the claim unsent and sets the error text below, which says
                        // earlier bills for the patient have not been sent.
                        if (SystemGlobal.Instance().DentalWebService.CountPreviousClaims(clinicID, swedishIDNo, dateToCompare, true) == 0)
                        {
                            returnSet = SystemGlobal.Instance().DentalWebService.TandenSubmitAndSaveClaimRequest_V4(businessID, orgNo, i, returnSet, country, swedishIDNo, euCertificationNo, passportNo);
                        }
                        else
                        {
                            // The error is set on the row in the caller's ds. The copy already
                            // imported into returnSet does not carry it.
                            rowToSubmit.RowError = "Det finns räkningar för denna patient på tidigare datum som inte är inskickade till Försäkringskassan.\nDu måste skicka in dessa räkningar innan denna rad kan skickas!";
                        }
                    }
                    catch (OpusException error)
                    {
                        // Only OpusException is caught here, and any other exception leaves the
                        // method with nothing returned. On No, what has been gathered so far is
                        // merged and returned; on Yes, the loop moves on to the next claim.
                        HandleError(error);
                        rowToSubmit.RowError = error.Message;

                        if (DialogResult.No == UserMessage.ShowQuestion("Vill du fortsätta med listan?"))
                        {
                            resultSet.Merge(returnSet);
                            return resultSet;
                        }
                    }



                }
                i++;
                // Merge runs after every row, including skipped and failed ones, so resultSet
                // follows returnSet as it stands after each step.
                resultSet.Merge(returnSet);
            }

            return resultSet;
        }

        /// <summary>
        /// Validerar OCH sparar en Begäran. V4
        /// </summary>
        public DataSet TandenValidateAndSaveClaimRequest_V4(string organizationNumber, DataSet dsToValidate, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, FKClaimMode claimMode, decimal atbAmount, bool preassessment)
        {
            // Validation may replace dsToValidate through ref. Only a non-null response leads to a
            // save, and stbAmount is left at its default of 0.
            OPUS.DataAccess.Dental.TandenV4.ValidateClaimResponse4Type response = TandenValidateClaimRequest_V4(organizationNumber, ref dsToValidate, claimMode);

            if (response != null)
            {
                return TandenSaveClaimRequest_V4(dsToValidate, response, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment);
            }
            // Reached when no patient is selected. The set is returned without being saved.
            return dsToValidate;

        }

        /// <summary>
        /// Anropar metoden för att skicka en ny lista med begäran gentemot Försäkringskassan TVR, V4
        /// </summary>
        public DataSet TandenSubmitAndSaveClaimRequests_V4(string organizationNumber, ref DataSet dsToValidate, string tableName, string columnNamePatientActorID,
                                                           string columnNameCountry, string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
        {
            // A declined confirmation returns null, which callers must tell apart from a returned
            // result set.
            if (DialogResult.Yes == UserMessage.ShowQuestion(GetTestimonalMessage()))
            {
                return SubmitAndSaveClaimRequests_V4(SystemGlobal.Instance().ActiveBusiness.ActorID, organizationNumber, dsToValidate, tableName, columnNamePatientActorID, columnNameCountry, columnNameDisplayedPersonalNo, columnNameEuCertificate, columnNamePassportNo);
            }

            return null;
        }

        /// <summary>
        /// Anropar metoden för att göra förhandsbesked enligt TVRgränssnitt V4
        /// </summary>
        public Guid TandenPreAssessmentClaimRequest_V4(string organizationNumber, ref DataSet dsToValidate)
        {
            // Same rules as the V5 pre-assessment: a selected patient is required, and exactly one
            // claim row must belong to that active patient, otherwise Guid.Empty is returned.
            if (SystemGlobal.Instance().CheckIfCustomerIsSelected(Data.Main.ActorType.Patient))
            {
                PatientHandler patientHnd = (PatientHandler)SystemGlobal.Instance().ActiveCustomerHandler;
                int patientID = 0;
                if (dsToValidate.Tables["SeClaimMessage"].Rows.Count == 1)
                {
                    patientID = (int)dsToValidate.Tables["SeClaimMessage"].Rows[0]["PatientActor_ID"];
                }
                if (patientID != patientHnd.Data.ActorID)
                {
                    return Guid.Empty;
                }
                return SystemGlobal.Instance().DentalWebService.TandenPreAssessmentClaimRequest_V4(SystemGlobal.Instance().ActiveBusiness.ActorID, organizationNumber, ref dsToValidate, patientHnd.Data.CountryCode, patientHnd.Data.DisplayedPersonalNo, patientHnd.Data.EUCertificateNo, patientHnd.Data.PassportNo);
            }
            return Guid.Empty;
        }
        /// <summary>
        /// Kallar på metoden som kontrollerar om den kända aktiva patienten finns registrerad hos FK och kan ta emot Tandvårsrequests
        /// </summary>
        /// <returns>dataset med 1 rad</returns>
        public DataSet TandenCheckPatient_V5()
        {
            // Returns null when no patient is selected. Otherwise the personal number and ActorID
            // come from ActiveCustomer, the remaining identity fields from the same customer cast
            // to Patient, and the final false is passed as is.
            if (SystemGlobal.Instance().CheckIfCustomerIsSelected(Data.Main.ActorType.Patient))
            {
                OpusGlobal systemGlobal = SystemGlobal.Instance();
                Patient patient = (Patient)systemGlobal.ActiveCustomer;

                return systemGlobal.DentalWebService.TandenCheckPatient_V5(systemGlobal.ActiveBusiness.ActorID,
                                                                           systemGlobal.ActiveBusiness.OrgNo,
                                                                           systemGlobal.ActiveCustomer.ActorID,
                                                                           systemGlobal.ActiveCustomer.DisplayedPersonalNo,
                                                                           patient.CountryCode,
                                                                           patient.EUCertificateNo,
                                                                           patient.PassportNo,
                                                                           false);
            }

            return null;
        }

        /// <summary>
        /// Returns the V5 validation response as object, or null when there is no claim row, no
        /// selected patient or no response. The first SeClaimMessage row and the treatment rows are
        /// written before validation, so the caller's dsClaim is changed even when null comes back.
        /// </summary>
        public object ValidateRequest_V5(
            DataSet dsClaim,
            int noOfATBUsage,
            decimal ATBAmount,
            decimal STBAmount,
            int STBCause,
            bool setTeeth,
            int teethCount,
            int untreatedTeehCount,
            bool resetHighCost,
            bool setPlannedTreatmentDate,
            DateTime plannedTreatmentDate,
            FKClaimMode claimMode,
            Form parent,
            bool showValidatedOkMsg)
        {
            OPUS.DataAccess.Dental.TandenV5.ValidateClaimResponse4Type response = null;

            // The status window is created before the try so that the finally block can always
            // close it. It is only shown when there is a claim row to validate.
            OPUS.UI.General.frmSynchronousStatusInfo synchStatus = new General.frmSynchronousStatusInfo(1);
            try
            {
                string clinicNo = SystemGlobal.Instance().ActiveBusiness.ClinicNo;
                // The provider number is the employee's displayed personal number without hyphens.
                // For a CountryCode other than "" or "SE", for example "NO", the employee's OrgNo
                // is used instead.
                string providerSocialInsuranceNo = SystemGlobal.Instance().ActiveEmployee.DisplayedPersonalNo.Replace("-", "");
                if (SystemGlobal.Instance().ActiveEmployee.CountryCode != "" && SystemGlobal.Instance().ActiveEmployee.CountryCode != "SE")
                {
                    providerSocialInsuranceNo = SystemGlobal.Instance().ActiveEmployee.OrgNo;
                }

                // With no SeClaimMessage rows nothing is validated, and response is returned still
                // null.
                if (dsClaim.Tables["SeClaimMessage"].Rows.Count > 0)
                {
                    synchStatus.Show();
                    // DoEvents lets the status window paint before the blocking validation call.
                    Application.DoEvents();

                    DataRow row = dsClaim.Tables["SeClaimMessage"].Rows[0];
                    // Only the first claim row is filled. ClinicID and the provider number are
                    // overwritten with the active clinic and employee whatever the row held
                    // before.
                    row["ClinicID"] = clinicNo;
                    row["ProviderSocialInsuranceNo"] = providerSocialInsuranceNo;
                    if (setTeeth)
                    {
                        row["TeethCount"] = teethCount;
                        row["UntreatedTeethCount"] = untreatedTeehCount;
                    }
                    row["ATBUsageCount"] = noOfATBUsage;
                    row["ATBAmount"] = ATBAmount;
                    // The STB fields are only written when STBCause is positive. Otherwise the row
                    // keeps whatever STB values it already had.
                    if (STBCause > 0)
                    {
                        row["STBAmount"] = STBAmount;
                        row["STBCause"] = STBCause;
                    }
                    row["HighCostResetFlag"] = resetHighCost;

                    if (dsClaim.Tables["SEClaimMessageTreatments"].Rows.Count > 0)
                    {
                        foreach (DataRow rowTreatment in dsClaim.Tables["SEClaimMessageTreatments"].Rows)
                        {
                            // Treatment rows with an ID of 0 or less are new. AcceptChanges first
                            // makes their state Unchanged, because SetAdded only accepts Unchanged
                            // rows, and SetAdded then marks them as Added.
                            if (Functions.NotDBNullInt(rowTreatment["SEClaimMessageTreatmentsID"]) <= 0)
                            {
                                rowTreatment.AcceptChanges();
                                rowTreatment.SetAdded();
                            }
                            if (setPlannedTreatmentDate)
                            {
                                rowTreatment["PlannedTreatmentDate"] = plannedTreatmentDate;
                            }
                        }
                    }
                    string pOrgNo = SystemGlobal.Instance().ActiveBusiness.OrgNo;
                    // Validation uses the active business's OrgNo and may replace dsClaim through
                    // ref.
                    response = TandenValidateClaimRequest_V5(pOrgNo, ref dsClaim, claimMode);
                    synchStatus.Close();

                    if (response == null)
                    {
                        return null;
                    }

                    bool success = true;

                    // A missing item list counts as approved. A single item with status D marks
                    // the whole result as not approved: for three items where the second is D,
                    // success ends false.
                    if (response.itemresult != null)
                    {
                        for (int i = 0; i < response.itemresult.Length; i++)
                        {
                            if (response.itemresult[i].status == OPUS.DataAccess.Dental.TandenV5.ValidateClaimItemStatusType.D)
                            {
                                success = false;
                            }
                        }
                    };

                    // The approval message appears only when the caller asks for it with
                    // showValidatedOkMsg. The rejection message is always shown.
                    if (success && showValidatedOkMsg)
                    {
                        UserMessage.ShowInformation(parent, "Valideringen är godkänd enligt Försäkringskassans valideringsmotor.\nValideringen hanterar ej undantag i regelverket och vid en efterhandskontroll kan Försäkringskassans beslut revideras.");
                    }
                    else if (!success)
                    {
                        UserMessage.ShowInformation(parent, "Valideringen är färdig. Resultatet blev ej godkänt av FK.");
                    }

                }

                return response;
            }
            catch (OpusException error)
            {
                synchStatus.Close();
                throw error;
            }
            finally
            {
                // The finally block closes the window on every exit path, including exceptions
                // other than OpusException.
                if (synchStatus != null) synchStatus.Close();
            }
        }

        /// <summary>
        /// Kallar på metoden för att validera en begäran gentemot Tandvårdsförsäkringen V5
        /// </summary>
        public OPUS.DataAccess.Dental.TandenV5.ValidateClaimResponse4Type TandenValidateClaimRequest_V5(string organizationNumber, ref DataSet dsToValidate, FKClaimMode claimMode)
        {
            // Mirrors the V4 validation: a patient must be selected, and the claim's patient comes
            // from the single SeClaimMessage row.
            if (SystemGlobal.Instance().CheckIfCustomerIsSelected(Data.Main.ActorType.Patient))
            {
                PatientHandler patientHnd = null;

                int patientID = 0;
                if (dsToValidate.Tables["SeClaimMessage"].Rows.Count == 1)
                {
                    patientID = (int)dsToValidate.Tables["SeClaimMessage"].Rows[0]["PatientActor_ID"];
                }

                // If the claim's patient is not the active customer, a handler is built for that
                // patient ID instead of rejecting the claim.
                if (patientID == SystemGlobal.Instance().ActiveCustomer.ActorID)
                {
                    patientHnd = (PatientHandler)SystemGlobal.Instance().ActiveCustomerHandler;
                }
                else
                {
                    patientHnd = new PatientHandler(patientID, false);
                }

                return SystemGlobal.Instance().DentalWebService.TandenValidateClaimRequest_V5(SystemGlobal.Instance().ActiveBusiness.ActorID, organizationNumber, ref dsToValidate, patientHnd.Data.CountryCode, patientHnd.Data.DisplayedPersonalNo, patientHnd.Data.EUCertificateNo, patientHnd.Data.PassportNo, claimMode);
            }

            // null means no patient is selected. ValidateRequest_V5 then returns null without
            // reading the item results.
            return null;

        }

        /// <summary>
        /// Validerar OCH sparar en Begäran. V5
        /// </summary>
        public DataSet TandenValidateAndSaveClaimRequest_V5(string organizationNumber, DataSet dsToValidate, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, FKClaimMode claimMode, decimal atbAmount, bool preassessment)
        {
            // Same sequence as the V4 wrapper: the save only happens after a non-null validation
            // response. stbAmount falls back to 0 in TandenSaveClaimRequest_V5.
            OPUS.DataAccess.Dental.TandenV5.ValidateClaimResponse4Type response = TandenValidateClaimRequest_V5(organizationNumber, ref dsToValidate, claimMode);

            if (response != null)
            {
                return TandenSaveClaimRequest_V5(dsToValidate, response, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment);
            }
            // Reached when no patient is selected. dsToValidate is returned unsaved.
            return dsToValidate;

        }
    }
}
