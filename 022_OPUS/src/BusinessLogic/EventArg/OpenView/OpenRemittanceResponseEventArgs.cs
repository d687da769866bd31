/*
 * Carries a response form mode, a nullable remittance GUID, a RemittanceResponse object, a record
 * id and two free texts.
 */
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Entities;
using System;
using System.Windows.Forms;

namespace OPUS.BusinessLogic.EventArg.OpenView
{
    public class OpenRemittanceResponseEventArgs : EventArgs
    {
        public RemittanceResponseFormModesEnum Mode { get; set; }

        /// <summary>
        /// Because the type is nullable, the value starts as null, not Guid.Empty.
        /// </summary>
        public Guid? RemittanceGuid { get; set; }

        public RemittanceResponse RemittanceResponse { get; set; }

        public int Record_ID { get; set; }

        public string FmCaveText { get; set; }

        public string SfmLibText { get; set; }
    }
}
