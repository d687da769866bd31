/*
 * Thin members of UISeTVR2008 that forward to the dental web service held by the OpusGlobal
 * singleton: deleting a payment specification, and reading, listing for submission and marking as
 * deleted statistical visits. None of them add checks, catching or reshaping, so every result and
 * exception comes straight from the service.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Data;
using OPUS.General;
using OPUS.UI.General;
using OPUS.Global;
using OPUS.Main;


namespace OPUS.UI.Dental
{
    public partial class UISeTVR2008 : BaseUI
    {
        #region ValidateDataSet


        #endregion


        #region TANDEN PatientTjänst


        #endregion

        #region TANDEN













        /// <summary>
        /// Delete payment specification 
        /// </summary>
        /// <param name="SeFKResponseMessageID"></param>
        /// <returns></returns>
        public bool DeletePaymentSpecificationByID_V3(int SeFKResponseMessageID)
        {
            // DeletePaymentSpecificationByID and DeletePaymentSpecificationByID_V2 make this same
            // call, so the three methods behave the same.
            return OpusGlobal.Instance().DentalWebService.DeletePaymentSpecificationByID(SeFKResponseMessageID);
        }










        #region TandSP
        public DataSet GetStatisticalVisits(string clinicID)
        {
            return OpusGlobal.Instance().DentalWebService.GetStatisticalVisits(clinicID);
        }
        internal DataSet GetStatisticalVisitsToSubmit(int seStatisticalVisit_ID)
        {
            return OpusGlobal.Instance().DentalWebService.GetStatisticalVisitsToSubmit(seStatisticalVisit_ID);
        }

        /// <summary>
        /// The call takes no argument, so the service decides which submitted visits are marked.
        /// </summary>
        internal void SetSubmittedStatisticalVisitAsDeleted()
        {
            OpusGlobal.Instance().DentalWebService.SetSubmittedStatisticalVisitAsDeleted();
        }


        #endregion
        #endregion

        #region ValidateDataSet NEW FK VALIDATION ENGINE


        #endregion


        #region TANDEN PatientTjänst  NEW FK VALIDATION ENGINE



        #endregion
    }
}
