// Försäkringskassan "Tanden" members: they use the FK schema types of
// OPUS.DataAccess.Dental.TandenV2..V8 (ValidateClaimResponse*Type, TreatmentPerformedType, DentistRoleType, ErrorResponseType ...)
// and the Tanden pieces of 009 DentalWebService.
using System;
using System.Data;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Drawing;
using OPUS.Global;
using OPUS.Original;
using OPUS.General;
using OPUS.BusinessLogic;
using OPUS.Data.Main;
using OPUS.DataAccess.Dental;
using OPUS.DataAccess.Dental.TandenV8;
using ValidateClaimResponseType = OPUS.DataAccess.Dental.TandenV1.ValidateClaimResponseType;
using OPUS.UI.General;
using OPUS.Main;

namespace OPUS.UI.Dental
{
	public partial class UISeTVR2008 : BaseUI
    {

		/// <summary>
		/// Forwards a validated claim and its V8 validation response to the web service's V8 save
		/// and returns the data set that save gives back. The license, customer, record-text, user
		/// and amount values pass through unchanged. The two reattached-cost totals are added here
		/// as extra arguments.
		/// </summary>
		public DataSet TandenSaveClaimRequest(DataSet dsToValidate, ValidateClaimResponse6Type claimResponseType, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount,  decimal atbAmount, bool preassessment)
		{
			// Nothing in this method changes these two totals, so the V8 save always receives 0
			// for both.
			decimal overralWithReattachedCosts = 0;
			decimal overralWithReattachedCosts2 = 0;

			return OpusGlobal.Instance().DentalWebService.TandenSaveClaimRequest_V8(dsToValidate, claimResponseType,employeeLicenseID,businessLicenseID,customerID,customerTVRID,recordTextPatient,recordTextTVR,userID,claimAmount,atbAmount, preassessment,overralWithReattachedCosts,overralWithReattachedCosts2);
		}

        /// <summary>
        /// Validates a claim with FK through the V8 service only while a patient is the selected
        /// customer. Otherwise it returns null, and TandenValidateAndSaveClaimRequest reads that
        /// null as "nothing to save".
        /// </summary>
        public ValidateClaimResponse6Type TandenValidateClaimRequest(string organizationNumber, ref DataSet dsToValidate, FKClaimMode claimMode)
		{
			if (OpusGlobal.Instance().CheckIfCustomerIsSelected(ActorType.Patient))
			{
				PatientHandler patientHandler=null;
				
			    int patientID=0;
			
			    // The patient is read only when there is exactly one claim row. With zero or
			    // several rows, patientID stays 0, and the else branch builds a PatientHandler for
			    // actor 0 unless the active customer's ActorID is also 0.
			    if (dsToValidate.Tables["SeClaimMessage"].Rows.Count==1)
			    {
				    patientID=(int)dsToValidate.Tables["SeClaimMessage"].Rows[0]["PatientActor_ID"];
			    }

				// When the claim belongs to the active customer, the handler that is already
				// loaded is reused. A claim for any other patient gets a new handler built from
				// that ID with the flag false.
				if (patientID==OpusGlobal.Instance().ActiveCustomer.ActorID)
				{
					patientHandler=(PatientHandler)OpusGlobal.Instance().ActiveCustomerHandler;
				}
				else
				{
					patientHandler=new PatientHandler(patientID, false);
				}
					
				// Sends the active business, the patient's country code, displayed personal
				// number, EU certificate and passport number. Because dsToValidate is passed by
				// ref, the caller's variable ends up with whatever data set the service leaves in
				// it.
				return OpusGlobal.Instance().DentalWebService.TandenValidateClaimRequest_V8(
					OpusGlobal.Instance().ActiveBusiness.ActorID,
					organizationNumber,
					ref dsToValidate,
					patientHandler.Data.CountryCode,
					patientHandler.Data.DisplayedPersonalNo,
					patientHandler.Data.EUCertificateNo,
					patientHandler.Data.PassportNo,
					claimMode); 	
			}
				
			return null;
		
		}
















		/// <summary>
		/// Validates first, then saves. A null response (no patient selected) returns the input
		/// data set unsaved. Otherwise the data set as validation left it is saved together with
		/// the response.
		/// </summary>
		public DataSet TandenValidateAndSaveClaimRequest(string organizationNumber, DataSet dsToValidate, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, FKClaimMode claimMode, decimal atbAmount, bool preassessment)
		{
			ValidateClaimResponse6Type validateClaimResponseType = TandenValidateClaimRequest(organizationNumber,ref dsToValidate,claimMode);

			if (validateClaimResponseType!=null)
			{
				return TandenSaveClaimRequest(dsToValidate, validateClaimResponseType,employeeLicenseID,businessLicenseID,customerID,customerTVRID,recordTextPatient,recordTextTVR,userID,claimAmount,atbAmount, preassessment);
			}
			else
			{
				return dsToValidate;	
			}

		}






		/// <summary>
		/// This overload takes the TandenV1 response type, which the using alias maps, and goes to
		/// the web service's unversioned save without license or amount data.
		/// </summary>
		public DataSet TandenSaveClaimRequest(DataSet dsToValidate, ValidateClaimResponseType claimResponseType)
		{
			return OpusGlobal.Instance().DentalWebService.TandenSaveClaimRequest(dsToValidate, claimResponseType);
			
		}

		/// <summary>
		/// Stamps clinic, provider, teeth and ATB data on the first claim row and numbers the
		/// treatment rows. It then validates through TandenValidateClaimRequest and tells the user
		/// whether any item was denied. It returns the response, or null when the data set has no
		/// claim row.
		/// </summary>
		public object ValidateRequest(DataSet dsClaim, int noOfATBUsage, bool setTeeth, int teethCount, int untreatedTeehCount, bool resetHighCost, bool setPlannedTreatmentDate, DateTime plannedTreatmentDate, FKClaimMode claimMode, Form parent)
		{
			ValidateClaimResponse6Type claimResponse = null;
			// The status window is closed after validation, in the catch and again in finally, so
			// it is closed on every way out of the method.
			frmSynchronousStatusInfo frmStatus = new frmSynchronousStatusInfo(1);
			string orgNo = null;
			string personalNo = null;
			string clinicID = null;
			bool valid = false;
            int itemId = 1;

			try
			{
				clinicID=OpusGlobal.Instance().ActiveBusiness.ClinicNo;

				// Dashes are removed from the provider number, so "12-34" becomes "1234". An
				// employee whose country code is neither empty nor "SE" is sent with the
				// organization number instead.
				personalNo=OpusGlobal.Instance().ActiveEmployee.DisplayedPersonalNo.Replace("-","");
                if (OpusGlobal.Instance().ActiveEmployee.CountryCode != "" && OpusGlobal.Instance().ActiveEmployee.CountryCode != "SE")
                    personalNo = OpusGlobal.Instance().ActiveEmployee.OrgNo;
			
				// With no claim row, nothing is stamped or sent, and the method returns
				// claimResponse still null.
				if (dsClaim.Tables["SeClaimMessage"].Rows.Count>0)
				{
					frmStatus.Show();
					// DoEvents lets the status window paint before the blocking web-service call.
					System.Windows.Forms.Application.DoEvents();
					
					// Only the first claim row gets the clinic, provider and count values. Any
					// further rows keep their own values.
					System.Data.DataRow dr=dsClaim.Tables["SeClaimMessage"].Rows[0];
					dr["ClinicID"]=clinicID;
					dr["ProviderSocialInsuranceNo"]=personalNo;

					if (setTeeth)
					{
						dr["TeethCount"]=teethCount;
						dr["UntreatedTeethCount"]=untreatedTeehCount;
					}
					
					dr["ATBUsageCount"]=noOfATBUsage;
					dr["HighCostResetFlag"]=resetHighCost;

                     if (dsClaim.Tables["SEClaimMessageTreatments"].Rows.Count > 0)
                     {
                         foreach (DataRow treatmentRow in dsClaim.Tables["SEClaimMessageTreatments"].Rows)
                         {
                             // A treatment row without a positive ID is forced into the Added
                             // state. SetAdded accepts only rows in the Unchanged state, so
                             // AcceptChanges has to run first for rows that were already edited.
                             if (Functions.NotDBNullInt(treatmentRow["SEClaimMessageTreatmentsID"]) <= 0)
                             {
                                 treatmentRow.AcceptChanges();
                                 treatmentRow.SetAdded();
                             }

                             // ItemID numbers the treatment rows in table order and restarts at 1
                             // on each call; three rows get 1, 2 and 3.
                             treatmentRow["ItemID"] = itemId;

                             if (setPlannedTreatmentDate)
                             {
                                 treatmentRow["PlannedTreatmentDate"]=plannedTreatmentDate;
                             }
                             itemId++;
                         }
                     }
					
					
					orgNo=OpusGlobal.Instance().ActiveBusiness.OrgNo;
					// dsClaim goes by ref, so the validation call may replace this method's local
					// data set before the response is checked.
					claimResponse=TandenValidateClaimRequest(orgNo,ref dsClaim, claimMode);
					frmStatus.Close();

					// The claim counts as approved unless at least one item is D (denied). A null
					// item list also counts as approved.
					valid=true;
					if (claimResponse.itemresult!=null)
					{
						for (int i=0;i<claimResponse.itemresult.Length;i++)
						{
							if (claimResponse.itemresult[i].status==ValidateClaimItemStatusType.D)
							{
								valid=false;
							}
						}
					}

					if (!valid)
						UserMessage.ShowInformation(parent, "Valideringen är färdig. Resultatet blev ej godkänt av FK.");
					else
						UserMessage.ShowInformation(parent, "Valideringen är godkänd enligt Försäkringskassans valideringsmotor.\nValideringen hanterar ej undantag i regelverket och vid en efterhandskontroll kan Försäkringskassans beslut revideras."); 
				
				}

				return claimResponse;
			}
			catch (OpusException e)
			{
				frmStatus.Close();
				throw e;
			}
			finally
			{
				if (frmStatus!=null)
				{
					frmStatus.Close();
				}
			}
			
		}

		/// <summary>
		/// Asks FK about the active patient with the business's ID and organization number and the
		/// patient's identity fields. It returns null when no patient is selected. The last
		/// argument is passed as false.
		/// </summary>
		public DataSet TandenCheckPatient()
		{
            DataSet returnValue = null;
            OpusGlobal opusGlobal = OpusGlobal.Instance();

            if (opusGlobal.CheckIfCustomerIsSelected(ActorType.Patient))
            {
                Patient patient = (Patient)opusGlobal.ActiveCustomer;

                returnValue = opusGlobal.DentalWebService.TandenCheckPatient(opusGlobal.ActiveBusiness.ActorID,
                                                                             opusGlobal.ActiveBusiness.OrgNo,
                                                                             opusGlobal.ActiveCustomer.ActorID,
                                                                             opusGlobal.ActiveCustomer.DisplayedPersonalNo,
                                                                             patient.CountryCode,
                                                                             patient.EUCertificateNo,
                                                                             patient.PassportNo,
                                                                             false);
            }

            return returnValue;
		}

		/// <summary>
		/// Registration is sent only when the user answers Yes to the testimonial question. Any
		/// other answer returns null without a call.
		/// </summary>
		public DataSet RegisterPatient(string orgNo, string country, int actorID, string surname, string name, DateTime birthdate, string displayedPersonalNo, string euCertificate, string passportNo)
		{
			DataSet ds=null;
            
			if (DialogResult.Yes==UserMessage.ShowQuestion(GetTestimonalMessage()))
			{
                ds = OpusGlobal.Instance().DentalWebService.TandenRegisterPatient(OpusGlobal.Instance().ActiveBusiness.ActorID, orgNo, country, actorID, surname, name, birthdate, displayedPersonalNo, euCertificate, passportNo);				
			}
		
			return ds;
		}

		/// <summary>
		/// Unlike validation, a pre-assessment is sent only for the active customer. A claim for
		/// another patient, or zero or several claim rows (ID 0), returns Guid.Empty without a
		/// call, as does having no selected patient.
		/// </summary>
		public Guid TandenPreAssessmentClaimRequest(string organizationNumber, ref DataSet dsToValidate)
		{
			Guid pwID=Guid.Empty;
			
			if (OpusGlobal.Instance().CheckIfCustomerIsSelected(ActorType.Patient))
			{
				PatientHandler patientHandler=(PatientHandler)OpusGlobal.Instance().ActiveCustomerHandler;

				int patientID=0;
			
				if (dsToValidate.Tables["SeClaimMessage"].Rows.Count==1)
				{
					patientID=(int)dsToValidate.Tables["SeClaimMessage"].Rows[0]["PatientActor_ID"];
				}

				if (patientID!=patientHandler.Data.ActorID)
				{
					return Guid.Empty;
				}
				
				pwID= OpusGlobal.Instance().DentalWebService.TandenPreAssessmentClaimRequest(
					OpusGlobal.Instance().ActiveBusiness.ActorID,
					organizationNumber,
					ref dsToValidate,
					patientHandler.Data.CountryCode,
					patientHandler.Data.DisplayedPersonalNo,
					patientHandler.Data.EUCertificateNo,
					patientHandler.Data.PassportNo);
			}
				
			return pwID;
		
		}

		/// <summary>
		/// Submits a batch of claims one by one. Each claim row and its treatments are copied into
		/// returnDataSet, and the patient's identity is looked up in tableName. The row at rowIndex
		/// is submitted only when the patient has no earlier unsent claims. After every row,
		/// returnDataSet is merged into totalDataSet, which is returned.
		/// </summary>
		private DataSet SubmitAndSaveClaimRequests(
			int businessID,
			string orgNo,
			DataSet ds,
			string tableName,
			string columnNamePatientActorID,
			string columnNameCountry,
			string columnNameDisplayedPersonalNo,
			string columnNameEuCertificate,
			string columnNamePassportNo)
		{
			string pCountry;
			string pDisplayedPersonalNo;
			string pEuCertificate;
			string pPassportNo;
			int clinicID;
			DateTime createdDate;
					 
			// Clone copies the schema only, so returnDataSet gains one claim row per pass, and
			// rowIndex counts the passes. For example, the third claim is handled with rowIndex 2.
			DataSet returnDataSet=ds.Clone(); 
			DataSet totalDataSet=new DataSet(); 
			int rowIndex=0;
			
			foreach (DataRow dr in ds.Tables["SEClaimMessage"].Rows)
			{
				returnDataSet.Tables["SEClaimMessage"].ImportRow(dr);

				// GetChildRows needs a relation named SEClaimMessageTreatments in the incoming
				// data set.
				foreach (DataRow child in dr.GetChildRows( "SEClaimMessageTreatments"))
				{
					returnDataSet.Tables["SEClaimMessageTreatments"].ImportRow(child);
				}

				// The filter is built from the column name and the actor ID as text, for example a
				// column name followed by " = 42". Only the first match is used. With no match,
				// the claim is copied but neither submitted nor marked with an error.
				DataRow[] rows=ds.Tables[tableName].Select(columnNamePatientActorID+" = "+(dr["PatientActor_ID"]).ToString());
				
				if (rows.Length>0)
				{
					DataRow row=rows[0];
					pCountry=row[columnNameCountry].ToString();
					pDisplayedPersonalNo=row[columnNameDisplayedPersonalNo].ToString();
					pEuCertificate=row[columnNameEuCertificate].ToString();
					pPassportNo=row[columnNamePassportNo].ToString();
					clinicID=(int)dr["ClinicID"];
					createdDate=(DateTime)dr["CreatedDate"];

					try{
						if ( OpusGlobal.Instance().DentalWebService.CountPreviousClaims(clinicID,pDisplayedPersonalNo,createdDate,true) == 0)
						{
							// The service gets the whole accumulated data set plus rowIndex, and
							// its return replaces returnDataSet. Later claims are therefore
							// imported into what the service returned.
							returnDataSet=OpusGlobal.Instance().DentalWebService.TandenSubmitAndSaveClaimRequest(
							businessID,
							orgNo,
							rowIndex,
							returnDataSet,
							pCountry,
							pDisplayedPersonalNo,
							pEuCertificate,
							pPassportNo);
						}
						else
						{
							// When earlier claims are counted, the current copy gets a row error
							// and is not sent, and the loop goes on to the next claim.
							returnDataSet.Tables["SeClaimMessage"].Rows[rowIndex].RowError="Det finns räkningar för denna patient på tidigare datum som inte är inskickade till Försäkringskassan.\nDu måste skicka in dessa räkningar innan denna rad kan skickas!";
						}
					}
					catch (OPUS.General.OpusException ex)
					{
						// Only OpusException is caught here, and any other exception ends the
						// batch. The error is reported, stored on the row, and the user may stop.
						// Answering No returns everything merged so far together with this row.
						base.HandleError(ex);
						
						returnDataSet.Tables["SeClaimMessage"].Rows[rowIndex].RowError=ex.Message;
						
						if (DialogResult.No==UserMessage.ShowQuestion("Vill du fortsätta med listan?"))
						{
							totalDataSet.Merge(returnDataSet);
							return totalDataSet;
						}
					
					}
				}

				rowIndex=rowIndex+1;
				// The whole returnDataSet is merged after every row, so the result also holds
				// claims that were skipped or failed.
				totalDataSet.Merge(returnDataSet);
			}
	
			return totalDataSet;
			
		}

		/// <summary>
		/// Asks the testimonial question first and returns any answer other than Yes unchanged.
		/// Every contract must carry the active business's organization number and clinic. A
		/// mismatch throws and stops the loop, after earlier contracts have already been sent.
		/// int.Parse throws if ClinicNo is not numeric.
		/// </summary>
		public System.Windows.Forms.DialogResult TandenSubmitDentalCareContracts(DataSet dsContracts)
		{
			DialogResult result=UserMessage.ShowQuestion(GetTestimonalMessage());

			if (DialogResult.Yes != result){
				return result;
			}

			DataRow contract=null;
			List<string> diagn=new List<string>();
			string orgNo=OpusGlobal.Instance().ActiveBusiness.OrgNo;
			int clinicID=int.Parse(OpusGlobal.Instance().ActiveBusiness.ClinicNo);
			int cID=0;

			for(int i=0;i<dsContracts.Tables["SeDentalCareContract"].Rows.Count;i++)
			{
				contract=dsContracts.Tables["SeDentalCareContract"].Rows[i];
				string org=Functions.NotDBNullString(contract["OrganizationNumber"]);
				cID=Functions.NotDBNullInt(contract["ClinicID"]);

				// The organization numbers are compared as they stand, dashes included.
				if (org != orgNo || cID != clinicID)
				{
					throw new OpusException("Aktiv klinik försöker skicka en annan kliniks abonnemang till Försäkringskassan");
				}

				// Diagnosis codes are collected only for contracts without a submit date. A
				// contract that already has one is still sent, with an empty code list.
				if (contract["SubmitDate"]==System.DBNull.Value)
				{
					foreach(DataRow dr in dsContracts.Tables["SeDentalCareContractDiagnosis"].Select("SeDentalCareContract_ID = "+contract["SeDentalCareContractID"].ToString()))
					diagn.Add(dr["DiagnosisCode"].ToString());
				}
				OpusGlobal.Instance().DentalWebService.TandenSubmitDentalCareContract(contract, diagn);

				// Clearing the list keeps one contract's codes from going out with the next one.
				diagn.Clear();
			}

		   	return result;
		}

		/// <summary>
		/// Returns Cancel without asking when no patient is selected. Otherwise it asks, and on Yes
		/// submits the claim at row index 0 and replaces the caller's data set with the service's
		/// result. The patient is resolved the same way as in TandenValidateClaimRequest.
		/// </summary>
		public DialogResult TandenSubmitAndSaveClaimRequest(string organizationNumber, ref DataSet dsToValidate)
		
		{
			if (OpusGlobal.Instance().CheckIfCustomerIsSelected(ActorType.Patient))
			{
				DialogResult result=UserMessage.ShowQuestion(GetTestimonalMessage());

				if (DialogResult.Yes==result)
				{
					PatientHandler patientHandler=null;
			
					int patientID=0;
			
					if (dsToValidate.Tables["SeClaimMessage"].Rows.Count==1)
					{
						patientID=(int)dsToValidate.Tables["SeClaimMessage"].Rows[0]["PatientActor_ID"];
					}

					if (patientID==OpusGlobal.Instance().ActiveCustomer.ActorID)
					{
						patientHandler=(PatientHandler)OpusGlobal.Instance().ActiveCustomerHandler;
					}
					else
					{
						patientHandler=new PatientHandler(patientID, false);
					}
	
					dsToValidate=OpusGlobal.Instance().DentalWebService.TandenSubmitAndSaveClaimRequest(
						OpusGlobal.Instance().ActiveBusiness.ActorID,
						organizationNumber,
						0,
						dsToValidate,
						patientHandler.Data.CountryCode,
						patientHandler.Data.DisplayedPersonalNo,
						patientHandler.Data.EUCertificateNo,
						patientHandler.Data.PassportNo);
					
				}
				

				return result;
			}

			return DialogResult.Cancel;
		
		}

		/// <summary>
		/// These response and message methods hand their arguments straight to the web service,
		/// with no check or prompt, and return its result.
		/// </summary>
		public DataSet ProcessClaimResponses(int businessID,string clinicID)
		{
            return OpusGlobal.Instance().DentalWebService.ProcessClaimResponses(businessID,clinicID);			
		}

		public DataSet ProcessDentalCareContractResponses(int businessID,string clinicID)
		{
			return OpusGlobal.Instance().DentalWebService.ProcessDentalCareContractResponses(businessID,clinicID);
		}

		public DataSet GetSeFKResponseMessageByID(int SeFKResponseMessageID)
		{
			return OpusGlobal.Instance().DentalWebService.GetSeFKResponseMessageByID(SeFKResponseMessageID);
		}

	    /// <summary>
	    /// A round trip is sent only when the active business has a positive ActorID. Otherwise the
	    /// method returns Guid.Empty.
	    /// </summary>
	    public Guid TandenTestRoundTrip(string organizationNo, string clinicID, string dentistID)
		{
			if (OpusGlobal.Instance().ActiveBusiness.ActorID>0)
			{
			return OpusGlobal.Instance().DentalWebService.TandenTestRoundTrip(OpusGlobal.Instance().ActiveBusiness.ActorID,organizationNo,clinicID,dentistID);
			}
			else
				return Guid.Empty;
		}

		/// <summary>
		/// Any selected customer type passes this check. With no selection, the method returns
		/// Guid.Empty without a call.
		/// </summary>
		public Guid TandenTestConnectivity(string organizationNo)
		{
            if (OpusGlobal.Instance().CheckIfCustomerIsSelected(ActorType.Any))
            {
                return OpusGlobal.Instance().DentalWebService.TandenTestConnectivity(OpusGlobal.Instance().ActiveBusiness.ActorID, organizationNo);
            }

			return Guid.Empty;
		}

		public int TandenGetMessage(string organizationNo, string clinicID, int businessID)
		{	
			// The web service takes businessID first, so the arguments are reordered here.
			return OpusGlobal.Instance().DentalWebService.TandenGetMessage(businessID,organizationNo,clinicID);
		}

		public DataSet TandenGetSubmitClaimResponse(int businessID)
		{
			return OpusGlobal.Instance().DentalWebService.TandenGetSubmitClaimResponse(businessID);
		}

		public DataSet TandenGetPreAssessmentClaimResponse(int businessID)
		{
			return OpusGlobal.Instance().DentalWebService.TandenGetPreAssessmentClaimResponse(businessID);
		}

		public DataSet TandenGetTestRoundTripResponse(int businessID)
		{
			return OpusGlobal.Instance().DentalWebService.TandenGetTestRoundTripResponse(businessID);
		}

		public DataSet TandenGetSubscriptionDentalcareResponse(int businessID)
		{
			return OpusGlobal.Instance().DentalWebService.TandenGetSubscriptionDentalcareResponse(businessID);
		}

		public DataSet TandenGetErrorResponse(int businessID)
		{
			return OpusGlobal.Instance().DentalWebService.TandenGetErrorResponse(businessID);
		}

		public DataSet TandenGetPaymentSpecificationResponse(int businessID)
		{
			return OpusGlobal.Instance().DentalWebService.TandenGetPaymentSpecificationResponse(businessID);
		}

		/// <summary>
		/// Returns null when the user does not answer Yes. dsToValidate is passed by ref but never
		/// reassigned, so the caller's variable keeps the input data set and the batch result comes
		/// back as the return value.
		/// </summary>
		public DataSet TandenSubmitAndSaveClaimRequests(
			string organizationNumber, 
			ref DataSet dsToValidate, 
			string tableName, 
			string columnNamePatientActorID,
			string columnNameCountry,
			string columnNameDisplayedPersonalNo,
			string columnNameEuCertificate,
			string columnNamePassportNo)
		{
			DialogResult result=UserMessage.ShowQuestion(GetTestimonalMessage());

			if (DialogResult.Yes==result){
				return SubmitAndSaveClaimRequests(
					OpusGlobal.Instance().ActiveBusiness.ActorID,
					organizationNumber,
					dsToValidate,
					tableName,
					columnNamePatientActorID,
					columnNameCountry,
					columnNameDisplayedPersonalNo,
					columnNameEuCertificate,
					columnNamePassportNo);
			}

			return null;
		}
    }
}
