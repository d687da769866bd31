/*
 * Carries a RemittanceFormModesEnum mode and a TreatmentRequest, named tr, for the treatment
 * request view.
 */
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Entities;
using System;
using System.Windows.Forms;

namespace OPUS.BusinessLogic.EventArg.OpenView
{
    public class OpenTreatmentRequestEventArgs : EventArgs
    {
        public RemittanceFormModesEnum Mode { get; set; }

        public TreatmentRequest tr { get; set; }
    }
}
