using System;

namespace OPUS.BusinessLogic.Entities
{
    /// <summary>
    /// Status is a plain number; its meaning comes from remit validation, with StatusDescription
    /// holding the text.
    /// </summary>
    public class RemitFile
    {
        // Id of claim 
        public int Id { get; set; }

        // xml formatted content of claim
        public string Content { get; set; }

        public Int32 Status { get; set; }

        // Status description from RemitValidation
        public String StatusDescription { get; set; }
    }
}
