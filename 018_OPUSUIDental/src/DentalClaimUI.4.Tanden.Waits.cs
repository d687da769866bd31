// Members of DentalClaimUI moved unchanged out of DentalClaimUI.4.Tanden.cs: they call FK Tanden members that still wait in 009/019 or names of another version (see the project file).
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Data;
using System.Xml.Serialization;
using OPUS.DataAccess.Dental;
using OPUS.Global;
using OPUS.General;
using OPUS.Main;
using OPUS.Data.Main;
using OPUS.UI.General;
using OPUS.DataAccess.Dental.TandenV7;

namespace OPUS.UI.Dental
{
    public partial class UISeTVR2008 : BaseUI
    {
        public Guid TandenPreAssessmentClaimRequest_V7(string organizationNumber, ref DataSet dsToValidate)
        {
            if (_opusGlb.CheckIfCustomerIsSelected(ActorType.Patient))
            {
                // Unlike validation, pre-assessment only ever uses the active customer's handler.
                PatientHandler ptHandler = (PatientHandler)_opusGlb.ActiveCustomerHandler;

                int patientActorID = 0;
                if (dsToValidate.Tables["SeClaimMessage"].Rows.Count == 1)
                    patientActorID = (int)dsToValidate.Tables["SeClaimMessage"].Rows[0]["PatientActor_ID"];

                // A claim for any patient other than the active one, or a set without exactly one
                // claim row, returns Guid.Empty and nothing is sent.
                if (patientActorID != ptHandler.Data.ActorID)
                    return Guid.Empty;

                return _opusGlb.DentalWebService.TandenPreAssessmentClaimRequest_V7(
                    _opusGlb.ActiveBusiness.ActorID,
                    organizationNumber,
                    ref dsToValidate,
                    ptHandler.Data.CountryCode,
                    ptHandler.Data.DisplayedPersonalNo,
                    ptHandler.Data.EUCertificateNo,
                    ptHandler.Data.PassportNo);
            }
            return Guid.Empty;


        }
    }
}
