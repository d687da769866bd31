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

    }
}
