// Försäkringskassan "Tanden" members moved unchanged out of DentalClaimUI.5.cs: they use the FK schema types of
// OPUS.DataAccess.Dental.TandenV2..V8 (ValidateClaimResponse*Type, TreatmentPerformedType, DentistRoleType, ErrorResponseType ...)
// and the Tanden pieces of 009 DentalWebService, which stand nowhere (not in the first commit).
using System;
using System.Data;
using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;

namespace OPUS.UI.Dental
{
    public partial class UISeTVR2008 : BaseUI
    {

        internal void SetSubmittedStatisticalVisitAsDeleted_V8()
        {
            _opusGlb.DentalWebService.SetSubmittedStatisticalVisitAsDeleted_V8();
        }

        internal DataSet GetStatisticalVisitsToSubmit_V8(int seStatisticalVisit_ID)
        {
            return _opusGlb.DentalWebService.GetStatisticalVisitsToSubmit_V8(seStatisticalVisit_ID);
        }

        public DataSet GetStatisticalVisits_V8(string clinicID)
        {
            return _opusGlb.DentalWebService.GetStatisticalVisits_V8(clinicID);
        }

        internal void SetSubmittedStatisticalVisitAsDeleted_V7()
        {
            _opusGlb.DentalWebService.SetSubmittedStatisticalVisitAsDeleted_V7();
        }

        internal DataSet GetStatisticalVisitsToSubmit_V7(int seStatisticalVisit_ID)
        {
            return _opusGlb.DentalWebService.GetStatisticalVisitsToSubmit_V7(seStatisticalVisit_ID);
        }

        public DataSet GetStatisticalVisits_V7(string clinicID)
        {
            return _opusGlb.DentalWebService.GetStatisticalVisits_V7(clinicID);
        }

    }
}
