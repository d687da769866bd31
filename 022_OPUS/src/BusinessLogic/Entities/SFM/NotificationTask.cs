/*
 * Holds values with no logic or mapping attributes: an integer and a Guid under Actor names,
 * several text fields and an integer TaskType whose meanings are not defined here.
 */
using System;

namespace OPUS.BusinessLogic.Entities.SFM
{
    public class NotificationTask
    {
        public int ActorId { get; set; }

        public Guid ActorGuid { get; set; }

        public string CustomerNo { get; set; }

        public string PatientName { get; set; }

        public string SSN { get; set; }

        public int TaskType { get; set; }

        public string TaskDescription { get; set; }

        public string TaskText { get; set; }

        public string ProviderName { get; set; }

        public string ProviderHPR { get; set; }
    }
}
