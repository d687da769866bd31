// Members of DentalClaimUI moved unchanged out of DentalClaimUI.Tanden.cs: they call FK Tanden members that still wait in 009/019 or names of another version (see the project file).
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.General;
using OPUS.UI.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.DataAccess.Dental.TandenV2;
using System.Text.RegularExpressions;
using System.Globalization;

namespace OPUS.UI.Dental
{
public partial class UISeTVR2008 : BaseUI
    {
    public DataSet TandenGetErrorResponse_V2(int businessID)
    {
        return OpusGlobal.Instance().DentalWebService.TandenGetErrorResponse(businessID);
    }

    public DataSet TandenGetSubscriptionDentalcareResponse_V2(int businessID)
    {
        return OpusGlobal.Instance().DentalWebService.TandenGetSubscriptionDentalcareResponse(businessID);
    }

    public DataSet TandenGetTestRoundTripResponse_V2(int businessID)
    {
        return OpusGlobal.Instance().DentalWebService.TandenGetTestRoundTripResponse(businessID);
    }

	public DataSet TandenGetPreAssessmentClaimResponse_V2(int businessID)
    {
        return OpusGlobal.Instance().DentalWebService.TandenGetPreAssessmentClaimResponse(businessID);
    }

	public DataSet TandenGetSubmitClaimResponse_V2(int businessID)
    {
        return OpusGlobal.Instance().DentalWebService.TandenGetSubmitClaimResponse(businessID);
    }

    public Guid TandenTestConnectivity_V2(string organizationNo)
    {
        // Guid.Empty when no business is selected.
        if (_opusGlb.CheckIfCustomerIsSelected(ActorType.Business))
        {
            return OpusGlobal.Instance().DentalWebService.TandenTestConnectivity(_opusGlb.ActiveBusiness.ActorID, organizationNo);
        }
        return Guid.Empty;
    }

    public DataSet GetSeFKResponseMessageByID_V2(int SeFKResponseMessageID)
    {
        return OpusGlobal.Instance().DentalWebService.GetSeFKResponseMessageByID(SeFKResponseMessageID);
    }

    public object ValidateRequest_V2(DataSet dsClaim, int noOfATBUsage, decimal ATBAmount, bool setTeeth, int teethCount, int untreatedTeehCount, bool resetHighCost, bool setPlannedTreatmentDate,
        DateTime plannedTreatmentDate, FKClaimMode claimMode, Form parent, bool showValidatedOkMsg)
    {
		
	
        ValidateClaimResponse2Type validateClaimResponseType = null;
        var frmStatus = new OPUS.UI.General.frmSynchronousStatusInfo(1);
        try
        {
            string clinicID = (_opusGlb.ActiveBusiness as BusinessBase).ClinicNo;
			string providerSocialInsuranceNo = (_opusGlb.ActiveEmployee as MainActor).DisplayedPersonalNo.Replace("-", "");
            // An empty country code is treated like SE. Any other code sends OrgNo in place of the
            // personal number.
            if ((_opusGlb.ActiveEmployee as EmployeeBase).CountryCode != "" && (_opusGlb.ActiveEmployee as EmployeeBase).CountryCode != "SE")
            {
                // OPOR-951: Vi skall skicka {OrgNo} i {socialInsuranceNo}, om anställd är registrerad med annan nationalitet än svensk
                providerSocialInsuranceNo = (_opusGlb.ActiveEmployee as MainActor).OrgNo;
            }
            // With no claim rows, nothing is sent, no message is shown and null is returned.
            if (dsClaim.Tables["SeClaimMessage"].Rows.Count > 0)
            {
                frmStatus.Show();
                // Lets the status form paint before the blocking web service call.
                Application.DoEvents();
                // Only the first claim row gets clinic, provider and ATB values.
                DataRow claimRow = dsClaim.Tables["SeClaimMessage"].Rows[0];
                claimRow["ClinicID"] = clinicID;
                claimRow["ProviderSocialInsuranceNo"] = providerSocialInsuranceNo;
                // When setTeeth is false, the existing teeth counts in the row are kept.
                if (setTeeth)
                {
                    claimRow["TeethCount"] = teethCount;
                    claimRow["UntreatedTeethCount"] = untreatedTeehCount;
                }
                claimRow["ATBUsageCount"] = noOfATBUsage;
                claimRow["ATBAmount"] = ATBAmount;
                claimRow["HighCostResetFlag"] = resetHighCost;

				if (dsClaim.Tables["SEClaimMessageTreatments"].Rows.Count > 0)
				{
					// SetAdded only works on a row in the Unchanged state, so AcceptChanges comes
					// first. Together they make every treatment row without a positive ID count as
					// a new row, whatever state it had. The planned date is then written to every
					// row, new or not.
					dsClaim.Tables["SEClaimMessageTreatments"].Rows.Cast<DataRow>().ToList().ForEach(p => { if (Functions.NotDBNullInt(p["SEClaimMessageTreatmentsID"]) <= 0) { p.AcceptChanges(); p.SetAdded(); } if (setPlannedTreatmentDate){ 
						p["PlannedTreatmentDate"] = plannedTreatmentDate; }});
				}

                var orgNo = (_opusGlb.ActiveBusiness as MainActor).OrgNo;
                // The service may replace dsClaim through ref, so the caller's variable then
                // refers to the returned dataset.
                validateClaimResponseType = TandenValidateClaimRequest_V2(orgNo, ref dsClaim, claimMode);
                frmStatus.Close();
                bool isClaimApproved = true;
                // One REJECTED item fails the whole claim. A null itemresult counts as approved.
                if (validateClaimResponseType.itemresult != null)
                {
                    for (int i = 0; i < validateClaimResponseType.itemresult.Length; i++)
                    {
                        if (validateClaimResponseType.itemresult[i].status == ClaimItemStatusType.REJECTED)
                            isClaimApproved = false;
                    }
                }
                // The failure message is shown even when showValidatedOkMsg is false.
                if (isClaimApproved && showValidatedOkMsg)
                    UserMessage.ShowInformation(parent, "Valideringen är godkänd enligt Försäkringskassans valideringsmotor.\nValideringen hanterar ej undantag i regelverket och vid en efterhandskontroll kan Försäkringskassans beslut revideras.");
                else if (!isClaimApproved)
                    UserMessage.ShowInformation(parent, "Valideringen är färdig. Resultatet blev ej godkänt av FK.");
            }
            return validateClaimResponseType;
        }
        catch (OpusException oex)
        {
            frmStatus.Close();
            throw oex;
        }
        finally
        {
            if (frmStatus != null)
            {
                frmStatus.Close();
            }
        }
    }
    }
}
