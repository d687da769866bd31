/*
 * Carries a Patient from OPUS.Data.Main, an STB patient group id and a claim message id.
 */
using OPUS.Data.Main;
using System;

namespace OPUS.BusinessLogic.EventArg.OpenView
{
    public class OpenPreAssessmentSTBEventArgs : EventArgs
    {
        public Patient Patient { get; set; }
        public int STBPatientGroupID { get; set; }
        public int SeClaimMessageID { get; set; }
    }
}
