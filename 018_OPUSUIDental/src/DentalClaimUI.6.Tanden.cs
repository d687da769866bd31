// Försäkringskassan "Tanden" members moved unchanged out of DentalClaimUI.6.cs: they use the FK schema types of
// OPUS.DataAccess.Dental.TandenV2..V8 (ValidateClaimResponse*Type, TreatmentPerformedType, DentistRoleType, ErrorResponseType ...)
// and the Tanden pieces of 009 DentalWebService, which stand nowhere (not in the first commit).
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
using OPUS.UI.General;
using OPUS.Main;

namespace OPUS.UI.Dental
{
	public partial class UISeTVR2008 : BaseUI
    {

		public DataSet TandenSaveClaimRequest(DataSet dsToValidate, ValidateClaimResponse6Type claimResponseType, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount,  decimal atbAmount, bool preassessment)
		{
			// Both reattached-cost totals are always passed as zero.
			decimal overralWithReattachedCosts = 0;
			decimal overralWithReattachedCosts2 = 0;

			return OpusGlobal.Instance().DentalWebService.TandenSaveClaimRequest_V8(dsToValidate, claimResponseType,employeeLicenseID,businessLicenseID,customerID,customerTVRID,recordTextPatient,recordTextTVR,userID,claimAmount,atbAmount, preassessment,overralWithReattachedCosts,overralWithReattachedCosts2);
		}

        /// <summary>
        /// Returns null when no patient is selected.
        /// </summary>
        public ValidateClaimResponse6Type TandenValidateClaimRequest(string organizationNumber, ref DataSet dsToValidate, FKClaimMode claimMode)
		{
			if (OpusGlobal.Instance().CheckIfCustomerIsSelected(ActorType.Patient))
			{
				PatientHandler patientHandler=null;
				
			    int patientID=0;
			
			    // The patient ID is read only when there is exactly one claim row. Otherwise it
			    // stays 0.
			    if (dsToValidate.Tables["SeClaimMessage"].Rows.Count==1)
			    {
				    patientID=(int)dsToValidate.Tables["SeClaimMessage"].Rows[0]["PatientActor_ID"];
			    }

				// The claim's patient reuses the active customer's handler when it is the active
				// customer. Any other patient gets its own handler.
				if (patientID==OpusGlobal.Instance().ActiveCustomer.ActorID)
				{
					patientHandler=(PatientHandler)OpusGlobal.Instance().ActiveCustomerHandler;
				}
				else
				{
					patientHandler=new PatientHandler(patientID, false);
				}
					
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
















		public DataSet TandenValidateAndSaveClaimRequest(string organizationNumber, DataSet dsToValidate, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, FKClaimMode claimMode, decimal atbAmount, bool preassessment)
		{
			ValidateClaimResponse6Type validateClaimResponseType = TandenValidateClaimRequest(organizationNumber,ref dsToValidate,claimMode);

			// A null response means no patient was selected, and the dataset is returned unsaved.
			if (validateClaimResponseType!=null)
			{
				return TandenSaveClaimRequest(dsToValidate, validateClaimResponseType,employeeLicenseID,businessLicenseID,customerID,customerTVRID,recordTextPatient,recordTextTVR,userID,claimAmount,atbAmount, preassessment);
			}
			else
			{
				return dsToValidate;	
			}

		}





    }
}
