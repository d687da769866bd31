namespace OPUS.BusinessLogic.EventArg
{
    using System;

    /// <summary>
    /// Represents the event arguments used when the &quot;Audit Record&quot; event of "Health Declaration" is raised.
    /// </summary>
    public class HealthDeclarationAuditRecordEventArgs : EventArgs
    {
        /// <summary>
        /// Tells if the &quot;Health Declaration&quot; is a new one.
        /// </summary>
        public bool IsNewDeclaration { get; set; }

        /// <summary>
        /// Id of the &quot;Health Declaration&quot;.
        /// </summary>
        public int HealthId { get; set; }

        /// <summary>
        /// Audit text of the &quot;Health Declaration.&quot;
        /// </summary>
        public string AuditText { get; set; }

        /// <summary>
        /// Initializes a new instance of the HealthDeclarationAuditRecordEventArgs class.
        /// </summary>
        /// <param name="isNewDeclaration">Is new declaration.</param>
        /// <param name="healthId">Id of the declaratiopn.</param>
        /// <param name="auditText">Audit text.</param>
        public HealthDeclarationAuditRecordEventArgs(bool isNewDeclaration, int healthId, string auditText)
        {
            // The values are stored as given. No check links IsNewDeclaration to HealthId.
            this.IsNewDeclaration = isNewDeclaration;
            this.HealthId = healthId;
            this.AuditText = auditText;
        }
    }
}
