// Members of DentalClaimUI moved unchanged out of DentalClaimUI.3.Tanden.cs: they call FK Tanden members that still wait in 009/019 or names of another version (see the project file).
using System;
using System.Data;
using System.Windows.Forms;
using OPUS.Global;
using OPUS.UI;
using OPUS.UI.Main;
using OPUS.DataAccess.Dental.TandenV6;
using OPUS.Main;
using OPUS.General;
using OPUS.UI.General;
using OPUS.Data.Main;
using System.Collections.Generic;

namespace OPUS.UI.Dental
{
    public partial class UISeTVR2008 : BaseUI
    {
        public Guid TandenPreAssessmentClaimRequest_V6(string organizationNumber, ref DataSet dsToValidate)
        {
            if (_opusGlb.CheckIfCustomerIsSelected(ActorType.Patient))
            {
                PatientHandler ph = (PatientHandler)_opusGlb.ActiveCustomerHandler;
                int patientID = 0;
                if (dsToValidate.Tables["SeClaimMessage"].Rows.Count == 1)
                {
                    patientID = (int)dsToValidate.Tables["SeClaimMessage"].Rows[0]["PatientActor_ID"];
                }
                // Pre-assessment is allowed only for the active patient. If the set does not hold
                // exactly one claim, patientID is 0 and Guid.Empty is returned unless the active
                // patient's id is 0.
                if (patientID != ph.Data.ActorID)
                {
                    return Guid.Empty;
                }
                return _opusGlb.DentalWebService.TandenPreAssessmentClaimRequest_V6(_opusGlb.ActiveBusiness.ActorID,
                     organizationNumber, ref dsToValidate, ph.Data.CountryCode, ph.Data.DisplayedPersonalNo, ph.Data.EUCertificateNo, ph.Data.PassportNo);
            }
            else
            {
                return Guid.Empty;
            }
        }

    }
}
