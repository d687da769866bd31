/*
 * Carries a remittance service type, a form mode, a nullable remittance GUID, a record id and two
 * free texts.
 */
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Entities;
using System;
using System.Windows.Forms;
using OPUS.BusinessLogic.Controllers;

namespace OPUS.BusinessLogic.EventArg.OpenView
{
    public class OpenRemittanceEventArgs : EventArgs
    {
        public RemittanceServiceTypeEnum ServType { get; set; }

        public RemittanceFormModesEnum Mode { get; set; }

        /// <summary>
        /// Because the type is nullable, the value stays null rather than Guid.Empty until it is
        /// set.
        /// </summary>
        public Guid? RemittanceGuid { get; set; }

        public int RecordId { get; set; }

        public string FmCaveText { get; set; }

        public string SfmLibText { get; set; }
    }
}
